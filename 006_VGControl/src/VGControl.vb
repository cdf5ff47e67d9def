''' <summary>
''' Wraps the VgMain module in a form: a combo box lists the timing entries in VgMain.tm, an edit
''' button opens a frmCom dialog, and write-only properties and methods range-check colour levels
''' and pass pattern, square and switch settings on to VgMain. ControlInitialize must run first. It
''' locks keys, reads the timing file, fills the combo, selects timing 9 and starts VgMain on the
''' given port, and only then sets bInitialized, which both event handlers check. While the list is
''' rebuilt, the combo's Tag is "Initialize", so selection changes raised then are ignored;
''' afterwards it is set back to "normal". iInitTiming carries the selected timing index across all
''' these paths.
''' </summary>
Public Class VGControl

    Dim lIndex As Integer               '汎用的に使ってるようだが・・・
    Dim strDataName As String           '表示する任意タイミングデータ
    ''' <summary>
    ''' Index into both the combo list and VgMain.tm; it is set to 9 at start-up, then updated by a
    ''' combo selection or by what the edit dialog leaves in VgMain.
    ''' </summary>
    Dim iInitTiming As Short            '最初の任意タイミング
    ''' <summary>
    ''' Set to True only at the end of ControlInitialize or through SetFlag; until then the combo
    ''' and edit-button handlers return at once.
    ''' </summary>
    Dim bInitialized As Boolean         '初期化が終わっているかを表すフラグ。　trueならば初期化が終わっている.

    'COMform
    Dim frmComInst As frmCom

    '#####################################################################
    'タイミング変更
    '   [機能]  タイミングを変更する。
    '   [引数]  なし
    '   [戻値]  なし
    Private Sub ComboTimingData_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboTimingData.SelectedIndexChanged
        '   [処理説明]  選択されたタイミングに切り替える
        'どこから呼ばれてもいいように、自分自身が初期化されていなければ何もしない
        If bInitialized = False Then Exit Sub

        ' While the list is being cleared and refilled, Tag is "Initialize", so the change events
        ' raised by Items.Clear and by assigning SelectedIndex do not reach VgMain.
        If ComboTimingData.Tag <> "normal" Then Exit Sub

        ' The combo index is used directly as the timing number, which holds because the items are
        ' added in tm order from 0 to DataNo.
        iInitTiming = ComboTimingData.SelectedIndex
        Call VgMain.SetTiming(iInitTiming)

        ' The current pattern type is applied again after the timing changes, so the output keeps
        ' the same pattern under the new timing.
        Call VgMain.SetPattern(VgMain.iPtternType)

    End Sub

    Private Sub CommandEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandEdit.Click
        '#################################################################################

        'どこから呼ばれてもいいように、自分自身が初期化されていなければ何もしない
        If bInitialized = False Then Exit Sub

        ' Before the dialog opens, VgMain is given the timing currently selected in the combo.
        Call VgMain.SetTiming(iInitTiming)
        ' Mono disables the open forms for a modal dialog and enables them again only on its
        ' FormClosed; frmCom hides itself instead, so Mono leaves the owner disabled. The forms
        ' enabled before the dialog are enabled again after it.
        Dim enabledForms As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Enabled).ToList()
        'ComForm表示
        frmComInst.ShowDialog()
        enabledForms.ForEach(Sub(f) f.Enabled = True)
        '任意の設定したらComForm閉じる
        iInitTiming = VgMain.GetTiming()

        'コンボボックス更新
        'Feb. 25, 2004
        'ファイル読み直し
        VgMain.PgFile_read()

        'フィードバック切る
        ComboTimingData.Tag = "Initialize"
        'リストクリア
        ComboTimingData.Items.Clear()
        'リスト作成
        Dim i As Short
        ' DataNo is an inclusive upper bound, so DataNo = 15 adds 16 names. The later
        ' SelectedIndex assignment needs iInitTiming to fall within 0..DataNo, or it throws
        ' ArgumentOutOfRangeException.
        For i = 0 To VgMain.DataNo
            'コンボボックスに追加
            ComboTimingData.Items.Add(VgMain.tm(i).Name)
        Next i
        'コンボボックスに初期タイミング指定
        ComboTimingData.SelectedIndex = iInitTiming
        '初期済みのフラグ
        ComboTimingData.Tag = "normal"
    End Sub

    ''' <summary>
    ''' Only 0, 1 and 2 reach VgMain.SetPattern; any other value matches no Case and is silently
    ''' ignored.
    ''' </summary>
    Public WriteOnly Property Pattern() As Short
        '#############################################################
        'パターン
        '   [機能]  パターンを設定する。
        '   [引数]  なし
        '   [戻値]  なし
        '
        'No.         0         1         2
        'Pattern    Point     Lattice   BORDER
        Set(ByVal Value As Short)
            '#############################################################
            Select Case Value
                Case 0              '標準パターン(Point)
                    Call VgMain.SetPattern(Value)
                Case 1              '格子(Lattice)
                    Call VgMain.SetPattern(Value)
                Case 2              '境界線
                    Call VgMain.SetPattern(Value)
            End Select
        End Set

    End Property

    Public WriteOnly Property RedLevel() As Short
        'R設定
        '#################################################################################
        Set(ByVal Value As Short)
            ' Values outside 0..255 are dropped without an error, so setting 300 leaves the red
            ' level unchanged.
            If Value > 255 Then Exit Property
            If Value < 0 Then Exit Property

            ' Green and blue are read back from VgMain's current fields, so only the red channel
            ' changes.
            Call VgMain.SetVideoLevel(Value, VgMain.iGreenLevel, VgMain.iBlueLevel)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same 0..255 check as RedLevel but acts on the G-prefixed level set. Unlike the
    ''' SetGVideoLevel method, it does not call VgMain.SetGraphic afterwards.
    ''' </summary>
    Public WriteOnly Property GRedLevel() As Short
        Set(ByVal Value As Short)
            If Value > 255 Then Exit Property
            If Value < 0 Then Exit Property

            Call VgMain.SetGVideoLevel(Value, VgMain.iGGreenLevel, VgMain.iGBlueLevel)
        End Set
    End Property

    Public WriteOnly Property GreenLevel() As Short
        '#################################################################################
        'G設定
        '#################################################################################
        Set(ByVal Value As Short)
            If Value > 255 Then Exit Property
            If Value < 0 Then Exit Property

            Call VgMain.SetVideoLevel(VgMain.iRedLevel, Value, VgMain.iBlueLevel)
        End Set
    End Property

    Public WriteOnly Property GGreenLevel() As Short
        Set(ByVal Value As Short)
            If Value > 255 Then Exit Property
            If Value < 0 Then Exit Property

            Call VgMain.SetGVideoLevel(VgMain.iGRedLevel, Value, VgMain.iGBlueLevel)
        End Set
    End Property

    Public WriteOnly Property BlueLevel() As Short
        '#################################################################################
        'B設定
        '#################################################################################
        Set(ByVal Value As Short)
            If Value > 255 Then Exit Property
            If Value < 0 Then Exit Property

            Call VgMain.SetVideoLevel(VgMain.iRedLevel, VgMain.iGreenLevel, Value)
        End Set
    End Property

    Public WriteOnly Property GBlueLevel() As Short
        Set(ByVal Value As Short)
            If Value > 255 Then Exit Property
            If Value < 0 Then Exit Property

            Call VgMain.SetGVideoLevel(VgMain.iGRedLevel, VgMain.iGGreenLevel, Value)
        End Set
    End Property

    ''' <summary>
    ''' The switch value is passed straight to VgMain.Red without any check; GreenSW and BlueSW work
    ''' the same way.
    ''' </summary>
    Public WriteOnly Property RedSW() As Boolean
        Set(ByVal value As Boolean)
            Call VgMain.Red(value)
        End Set

    End Property

    Public WriteOnly Property GreenSW() As Boolean

        Set(ByVal value As Boolean)
            Call VgMain.Green(value)
        End Set

    End Property

    Public WriteOnly Property BlueSW() As Boolean
        Set(ByVal value As Boolean)
            Call VgMain.Blue(value)
        End Set
    End Property

    Sub SetVideoLevel(ByRef iRed As Short, ByRef iGreen As Short, ByRef iBlue As Short)
        '#############################################################################################
        'ビデオレベル設定
        '   [機能]  入力されたビデオレベルを設定する
        '   [引数]  Short iRed      ：赤のレベル（0～255）
        '           Short iGreen    ：緑のレベル（0～255）
        '           Short iBlue     ：青のレベル（0～255）
        '   [戻値]  なし
        '#############################################################################################
        If iRed > 255 Or iGreen > 255 Or iBlue > 255 Then Exit Sub
        ' All three values are checked together, so one bad value rejects the whole call: (10,
        ' 300, 0) changes nothing. The ByRef arguments are not modified here.
        If iRed < 0 Or iGreen < 0 Or iBlue < 0 Then Exit Sub

        Call VgMain.SetVideoLevel(iRed, iGreen, iBlue)
        '#############################################################################################

    End Sub

    '↓追加　Feb. 17, 2004
    Sub SetGVideoLevel(ByRef iRed As Short, ByRef iGreen As Short, ByRef iBlue As Short)
        '#############################################################################################
        'ビデオレベル設定
        '   [機能]  入力されたビデオレベルを設定する
        '   [引数]  Short iRed      ：赤のレベル（0～255）
        '           Short iGreen    ：緑のレベル（0～255）
        '           Short iBlue     ：青のレベル（0～255）
        '   [戻値]  なし
        '#############################################################################################
        If iRed > 255 Or iGreen > 255 Or iBlue > 255 Then Exit Sub
        If iRed < 0 Or iGreen < 0 Or iBlue < 0 Then Exit Sub

        Call VgMain.SetGVideoLevel(iRed, iGreen, iBlue)
        ' After the G levels are stored, SetGraphic is called. The GRedLevel, GGreenLevel and
        ' GBlueLevel properties do not make this call.
        Call VgMain.SetGraphic()
        '#############################################################################################

    End Sub

    ''' <summary>
    ''' No range check is made here; the width and height go to VgMain unchanged.
    ''' </summary>
    Sub SetSquareSize(ByRef lWidth As Integer, ByRef lHeight As Integer)
        '#############################################################################################
        'サイズ設定
        '   [機能]  入力された四角の大きさを設定する
        '   [引数]  Integer lWidth     ：四角の幅
        '           Integer lHeight    ：四角の高さ
        '   [戻値]  なし
        '#############################################################################################
        Call VgMain.SetSquareSize(lWidth, lHeight)
        '#############################################################################################

    End Sub

    Sub SetSquareLocation(ByRef lX As Integer, ByRef lY As Integer)
        '#############################################################################################
        '座標設定
        '   [機能]  入力された座標を設定する
        '   [引数]  Integer lX     ：座標のｘ
        '           Integer lY    ：座標のｙ
        '   [戻値]  なし
        '#############################################################################################
        Call VgMain.SetSquareLocation(lX, lY)
        '#############################################################################################

    End Sub

    ''' <summary>
    ''' Friend code can clear the flag to make both event handlers ignore input until it is set
    ''' again.
    ''' </summary>
    Friend Sub SetFlag(ByRef bflag As Boolean)
        '初期化済みフラグを変更する
        bInitialized = bflag
    End Sub

    '############################
    Sub ControlEnd()
        ' Only delegates to VgMain.VGend and leaves bInitialized as it is.
        Call VgMain.VGend()
    End Sub

    '############################
    Sub ControlInitialize(ByRef lPortNumber As Integer, ByRef errdata As Boolean)
        '############################
        'ボタン最大小
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        'キーロック
        Dim i As Short
        Dim strStatus As String
        ' When i reaches 13 it is moved to 14, so KeySet runs for keys 1 to 12 and 14 to 18,
        ' seventeen calls in all.
        For i = 1 To 18
            If i = 13 Then
                i = 14
            End If
            strStatus = "OFF"
            Call VgMain.KeySet(i, strStatus)
        Next i

        '四角表示用にする
        Call VgMain.SquareInit()

        'Load the Communications Form.

        'VG起動:VGオープン
        frmComInst = New frmCom

        'ファイル読み込み
        Call VgMain.PgFile_read()

        'フィードバック切る
        ComboTimingData.Tag = "Initialize"

        'コンボボックスの中を空にする
        ComboTimingData.Items.Clear()

        'コンボボックスにデータ追加 (1998/12/05)
        For i = 0 To VgMain.DataNo
            'コンボボックスに追加
            ComboTimingData.Items.Add(VgMain.tm(i).Name)
        Next i

        '最初のタイミング   (1998/12/02)
        iInitTiming = 9

        'コンボボックスに最初のタイミング指定
        ComboTimingData.SelectedIndex = iInitTiming

        '初期化時の選択に対するフィードバックをする
        ComboTimingData.Tag = "normal"

        ' The timing data for entry 9 is passed before VGstart and SetTiming, which requires
        ' VgMain.tm to hold at least ten entries (DataNo of 9 or more).
        Call VgMain.SetTimingData(VgMain.tm(iInitTiming))
        'VG起動
        errdata = VgMain.VGstart(lPortNumber)

        'タイミング指定
        Call VgMain.SetTiming(iInitTiming)

        ComboTimingData.Tag = "normal"  'タグの戻し忘れ 2003/04/11

        'Feb. 28, 2007
        '初期済みフラグを立てる
        bInitialized = True

    End Sub

End Class
