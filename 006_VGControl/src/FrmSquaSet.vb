''' <summary>
''' Lets the user edit a square pattern's centre (X, Y) and size (SizeX, SizeY), each as a
''' percentage from 0 to 100, and previews it as the shape shpSQA drawn inside picBack. On load the
''' four values are copied from VgMain.Pat into text boxes. Each box filters keystrokes while typing
''' and checks its range when focus leaves, putting back the last accepted text kept in the
''' BeforeData fields. SetSquare redraws the preview from the boxes' current text without touching
''' VgMain.Pat. Only the OK button writes the values back to VgMain.Pat and calls VgMain.SetPattern;
''' Cancel closes and writes nothing.
''' </summary>
Friend Class FrmSquaSet

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' Val reads the leading number of the text, so an empty box becomes 0. CShort then narrows
        ' it to the Short fields of Pat.
        VgMain.Pat.SizeX = CShort(Val(txtBoxSizeX.Text))
        VgMain.Pat.SizeY = CShort(Val(txtBoxSizeY.Text))
        ' Sizes above 100 leave the form open and skip the X, Y and SetPattern steps below.
        If VgMain.Pat.SizeX > 100 Or VgMain.Pat.SizeY > 100 Then Exit Sub
        VgMain.Pat.X = CShort(Val(txtPosX.Text))
        VgMain.Pat.Y = CShort(Val(txtPosY.Text))
        VgMain.SetPattern(Pattern.Color)
        Me.Close()
    End Sub

    Private Sub cmdSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSet.Click
        ' Redraws the preview from whatever the boxes hold now; VgMain.Pat is not changed until
        ' OK.
        SetSquare()
    End Sub
    Private Sub frmSquaSet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtPosX.Text = CStr(VgMain.Pat.X)
        txtPosY.Text = CStr(VgMain.Pat.Y)
        txtBoxSizeX.Text = CStr(VgMain.Pat.SizeX)
        txtBoxSizeY.Text = CStr(VgMain.Pat.SizeY)
        ' Snapshots the loaded text as the last accepted values, so a failed range check on Leave
        ' can restore them.
        BeforeDataPX = txtPosX.Text
        BeforeDataPY = txtPosY.Text
        BeforeDataSX = txtBoxSizeX.Text
        BeforeDataSY = txtBoxSizeY.Text
        SetSquare()
    End Sub
    Private Sub txtBoxSizeX_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBoxSizeX.Enter
    End Sub
    Private Sub txtBoxSizeX_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBoxSizeX.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Dim cnt As Short

        ' Only the digits and backspace pass. Every other key becomes 0 and is swallowed below.
        Select Case Chr(KeyAscii)
            Case "0" To "9"

            Case Chr(System.Windows.Forms.Keys.Back)

            Case Else
                KeyAscii = 0
        End Select

        ' A digit is refused once the text already holds three characters, unless one to three
        ' characters are selected, because typing then replaces them. For example, "100" with
        ' nothing selected rejects "5", but selecting "00" (cnt = 2) lets it through.
        If KeyAscii <> System.Windows.Forms.Keys.Back Then
            cnt = CShort(txtBoxSizeX.SelectionLength)
            If (cnt > 0 And cnt <= 3) Then

            ElseIf Len(txtBoxSizeX.Text) > 2 Then
                KeyAscii = 0
            End If
        End If

        ' Setting Handled for a zeroed key is what stops the TextBox from inserting the character.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtBoxSizeX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBoxSizeX.Leave
        Dim msg As String
        Dim numData As Integer
        ' Val stops at the first character that is not part of a number, and gives 0 for an empty
        ' box, which passes the range check.
        numData = CInt(Val(txtBoxSizeX.Text))
        If numData < 0 Or numData > 100 Then
            msg = "Ranze is 0-100."
            MsgBox(msg, MsgBoxStyle.OkOnly, "Setting Error")
            ' An out-of-range entry is replaced by the last value that passed, and that stored
            ' value is left unchanged.
            txtBoxSizeX.Text = BeforeDataSX
            Exit Sub
        End If
        ' Stores this text as the fallback for the next failed check.
        BeforeDataSX = txtBoxSizeX.Text
    End Sub
    Private Sub txtBoxSizeY_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBoxSizeY.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Dim cnt As Short

        Select Case Chr(KeyAscii)
            Case "0" To "9"

            Case Chr(System.Windows.Forms.Keys.Back)

            Case Else
                KeyAscii = 0
        End Select

        If KeyAscii <> System.Windows.Forms.Keys.Back Then
            cnt = CShort(txtBoxSizeY.SelectionLength)
            If (cnt > 0 And cnt <= 3) Then

            ElseIf Len(txtBoxSizeY.Text) > 2 Then
                KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtBoxSizeY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBoxSizeY.Leave
        Dim msg As String
        Dim numData As Integer
        numData = CInt(Val(txtBoxSizeY.Text))
        ' Same 0 to 100 check as txtBoxSizeX_Leave, using BeforeDataSY as its fallback.
        If numData < 0 Or numData > 100 Then
            msg = "Ranze is 0-100."
            MsgBox(msg, MsgBoxStyle.OkOnly, "Setting Error")
            txtBoxSizeY.Text = BeforeDataSY
            Exit Sub
        End If
        BeforeDataSY = txtBoxSizeY.Text
    End Sub

    Private Sub txtPosX_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPosX.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Dim cnt As Short

        Select Case Chr(KeyAscii)
            Case "0" To "9"

            Case Chr(System.Windows.Forms.Keys.Back)

            Case Else
                KeyAscii = 0
        End Select

        ' Same three-character limit as in txtBoxSizeX_KeyPress.
        If KeyAscii <> System.Windows.Forms.Keys.Back Then
            cnt = CShort(txtPosX.SelectionLength)
            If (cnt > 0 And cnt <= 3) Then

            ElseIf Len(txtPosX.Text) > 2 Then
                KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPosX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPosX.Leave
        Dim msg As String
        Dim numData As Integer
        numData = CInt(Val(txtPosX.Text))
        ' Position values share the 0 to 100 range of the sizes, because they are also percentages
        ' of picBack.
        If numData < 0 Or numData > 100 Then
            msg = "Ranze is 0-100."
            MsgBox(msg, MsgBoxStyle.OkOnly, "Setting Error")
            txtPosX.Text = BeforeDataPX
            Exit Sub
        End If
        BeforeDataPX = txtPosX.Text
    End Sub

    Private Sub txtPosY_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPosY.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Dim cnt As Short

        Select Case Chr(KeyAscii)
            Case "0" To "9"

            Case Chr(System.Windows.Forms.Keys.Back)

            Case Else
                KeyAscii = 0
        End Select

        If KeyAscii <> System.Windows.Forms.Keys.Back Then
            cnt = CShort(txtPosY.SelectionLength)
            If (cnt > 0 And cnt <= 3) Then

            ElseIf Len(txtPosY.Text) > 2 Then
                KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPosY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPosY.Leave
        Dim msg As String
        Dim numData As Integer
        numData = CInt(Val(txtPosY.Text))
        If numData < 0 Or numData > 100 Then
            msg = "Ranze is 0-100."
            MsgBox(msg, MsgBoxStyle.OkOnly, "Setting Error")
            txtPosY.Text = BeforeDataPY
            Exit Sub
        End If
        BeforeDataPY = txtPosY.Text
    End Sub

    Private Sub udBSizeX_DownClick()
        ' Steps down by 10 and clamps at 0. For example, "5" gives -5, which is then set to "0".
        If Me.txtBoxSizeX.Text = "0" Then
            Exit Sub
        End If
        Me.txtBoxSizeX.Text = CStr(Val(txtBoxSizeX.Text) - 10)
        If Val(txtBoxSizeX.Text) < 0 Then
            Me.txtBoxSizeX.Text = "0"
        End If
    End Sub

    Private Sub udBSizeX_UpClick()
        ' The early exit compares the exact string "100". Any other text steps up by 10 and is
        ' clamped, so "95" becomes 105 and then "100".
        If Me.txtBoxSizeX.Text = "100" Then
            Exit Sub
        End If
        Me.txtBoxSizeX.Text = CStr(Val(Me.txtBoxSizeX.Text) + 10)
        If Val(txtBoxSizeX.Text) > 100 Then
            Me.txtBoxSizeX.Text = "100"
        End If
    End Sub

    Private Sub udBSizeY_DownClick()
        If Me.txtBoxSizeY.Text = "0" Then
            Exit Sub
        End If
        Me.txtBoxSizeY.Text = CStr(Val(txtBoxSizeY.Text) - 10)
        If Val(txtBoxSizeY.Text) < 0 Then
            Me.txtBoxSizeY.Text = "0"
        End If
    End Sub

    Private Sub udBSizeY_UpClick()
        If Me.txtBoxSizeY.Text = "100" Then
            Exit Sub
        End If
        Me.txtBoxSizeY.Text = CStr(Val(Me.txtBoxSizeY.Text) + 10)
        If Val(txtBoxSizeY.Text) > 100 Then
            Me.txtBoxSizeY.Text = "100"
        End If
    End Sub

    Private Sub udX_DownClick()
        If Me.txtPosX.Text = "0" Then
            Exit Sub
        End If
        Me.txtPosX.Text = CStr(Val(txtPosX.Text) - 10)
        If Val(txtPosX.Text) < 0 Then
            Me.txtPosX.Text = "0"
        End If
    End Sub

    Private Sub udX_UpClick()
        If Me.txtPosX.Text = "100" Then
            Exit Sub
        End If
        Me.txtPosX.Text = CStr(Val(Me.txtPosX.Text) + 10)
        If Val(txtPosX.Text) > 100 Then
            Me.txtPosX.Text = "100"
        End If
    End Sub

    Public Sub SetSquare()
        ' Sizes are percentages of the picBack client area. For example, SizeX 50 in a
        ' 200-pixel-wide picBack gives a width of 100.
        shpSQA.Width = CInt(Val(txtBoxSizeX.Text) / 100 * picBack.Width)
        shpSQA.Height = CInt(Val(txtBoxSizeY.Text) / 100 * picBack.Height)
        ' The position marks the square's centre, so half the width is subtracted. With PosX 50
        ' and width 100 in a 200-pixel-wide picBack, Left = 100 - 50 = 50. Near the edges this can
        ' be negative, and the shape then extends past picBack.
        shpSQA.Left = CInt(Val(txtPosX.Text) / 100 * picBack.Width - shpSQA.Width / 2)
        shpSQA.Top = CInt(Val(txtPosY.Text) / 100 * picBack.Height - shpSQA.Height / 2)
    End Sub

    Private Sub udY_DownClick()
        If Me.txtPosY.Text = "0" Then
            Exit Sub
        End If
        Me.txtPosY.Text = CStr(Val(txtPosY.Text) - 10)
        If Val(txtPosY.Text) < 0 Then
            Me.txtPosY.Text = "0"
        End If
    End Sub

    Private Sub udY_UpClick()
        If Me.txtPosY.Text = "100" Then
            Exit Sub
        End If
        Me.txtPosY.Text = CStr(Val(Me.txtPosY.Text) + 10)
        If Val(txtPosY.Text) > 100 Then
            Me.txtPosY.Text = "100"
        End If
    End Sub

    ''' <summary>
    ''' These hold the last text that passed each box's Leave check. Load sets them first, and each
    ''' Leave handler updates or restores from its own field.
    ''' </summary>
    Private BeforeDataPX As String
    Private BeforeDataPY As String
    Private BeforeDataSX As String
    Private BeforeDataSY As String
End Class
