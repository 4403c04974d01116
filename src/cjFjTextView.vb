' A user control that previews one of several attachment files at a time, in a rich text box, a
' picture box or an embedded web browser depending on the file's type. z_init takes the file list
' and sets up the previous/next buttons. It then calls z_FjWindowShow, which clears all three
' views, picks the preview type and asks the host for content through zo_Deleg1 with a numeric
' flag. The host must assign zo_Deleg1 first, because every fetch and toolbar action calls it.
' Navigation and the text/content radio buttons change zn_FjIndex or zl_TxtView and then
' redisplay.
Imports dllEvrerel_cj
Imports dllEvrerel_cj.Enums

Public Class cjFjTextView

    Private Sub cjFjTextView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Enum z_PareForm
        forWordTest = 1
        forFileMana_ = 2
    End Enum

    ''' <summary>
    ''' When True, office-type files are shown as plain text (flag 6) instead of as content preview;
    ''' only the two radio buttons change it.
    ''' </summary>
    Private zl_TxtView As Boolean = False

    ''' <summary>
    ''' Host callback taking a file name and a flag and returning a string; this control uses flags
    ''' 0 and 1 for window state, 5 for a preview file path, 6 for text, and 7 and 8 with an empty
    ''' name for the toolbar buttons.
    ''' </summary>
    Public Delegate Function cjFjTextView_Deleg1(ByVal cFjName As String, ByVal nFlag As Integer) As String
    Public zo_Deleg1 As cjFjTextView_Deleg1

    ''' <summary>
    ''' Toggles between 0 and 1 in butMax_Click and is passed to the host as the flag.
    ''' </summary>
    Private zn_WinState As Integer = 0
    Public zc_Filenames As String               '文本附件（全路径附件名）可为远程路径
    Private za_Fjmc() As String                 '文件的名称数组
    ''' <summary>
    ''' Survives repeated z_init calls and is reset to 0 only when it falls outside the new list.
    ''' </summary>
    Private zn_FjIndex As Integer = 0           '文件的索引
    Private Const zc_conFjwb As String = "附件文本"

    Private zc_PicFile As String     '缩放图片显示的时候，记录此图的新名称；非缩放图片不用处理显示单击事件

    Private zo_WaitMess As Label

    Private zen_Xxkpurpose As XxkPurpose    '附件信息库用途（为了严格限制显示权限）

    '预览文件的类型
    Private Enum zen_PreviewType
        附件文本 = 0               'Word、win记事本等可用文本方式打开,包括非win环境下的文本文件，但是excel等文件内容和文本文件分开查看
        图形预览 = 1               '可用图片（图像）、多媒体方式打开的文件
        附件内容和文本预览 = 2     'word、excel等，内容和文本格式是分开的
    End Enum

    ''' <summary>
    ''' Fonts above size 10 are shrunk by one point (12 becomes 11, 9 stays 9); a new Font is built
    ''' only when the size differs.
    ''' </summary>
    Public Sub z_Load()
        Me.labFName.Text = ""
        Dim FtSz As Single
        If claPubunit.cjFontSize <= 10 Then
            FtSz = claPubunit.cjFontSize
        Else
            FtSz = claPubunit.cjFontSize - 1
        End If
        If FtSz <> RichTextBox1.Font.Size Then
            RichTextBox1.Font = New Font(claPubunit.cjFontType, FtSz)
        End If

        ' The browser is placed on the text box's top-left corner so both occupy the same area;
        ' SizeChanged later gives it the picture box's size.
        Me.WebBrowser1.Top = Me.RichTextBox1.Top
        Me.WebBrowser1.Left = Me.RichTextBox1.Left

    End Sub

    Private Function z_DelegFunc1(ByVal oDeleg1 As cjFjTextView_Deleg1, ByVal cFjName As String, ByVal nFlag As Integer) As String
        Return oDeleg1.Invoke(cFjName, nFlag)
    End Function

    ''' <summary>
    ''' Returns the number of file names found; the no-permission marker string disables the whole
    ''' control and returns 0. Any exception inside the Try is swallowed and the count computed so
    ''' far is returned.
    ''' </summary>
    Public Function z_init(ByVal cFilenames As String, ByVal oWaitMess As Label, ByVal enXxkPurpose As XxkPurpose) As Integer
        Dim nFjCou As Integer = 0
        zo_WaitMess = oWaitMess
        zen_Xxkpurpose = enXxkPurpose
        If cFilenames = "无预览权限！" Then
            z_FjNoShow()
            Me.Enabled = False
            Return 0
        End If
        Me.Enabled = True

        Try
            zc_Filenames = cFilenames
            za_Fjmc = FilenamesToNameArr(cFilenames)
            ' For example, an index of 3 left from a previous list and a new list of 2 names
            ' resets to 0; an index still in range is kept.
            If za_Fjmc Is Nothing OrElse zn_FjIndex >= za_Fjmc.Length Then
                zn_FjIndex = 0
            End If
            If za_Fjmc Is Nothing OrElse za_Fjmc.Length = 0 Then
                nFjCou = 0
            Else
                nFjCou = za_Fjmc.Length
            End If

            If nFjCou > 0 Then
                Dim cFjMess As String
                cFjMess = "打开附件" & vbCrLf & FilenamesToNames(cFilenames)
                Me.ToolTip1.SetToolTip(Me.butLjwj, cFjMess)
            End If
            ' With zero or one file the navigation buttons are hidden, so z_NexEnaSet only runs
            ' with at least two names.
            If nFjCou <= 1 Then
                Me.butPre.Visible = False
                Me.butNex.Visible = False
            Else
                z_NexEnaSet()
            End If
            z_FjWindowShow()
        Catch ex As Exception

        End Try

        Return nFjCou
    End Function

    ''' <summary>
    ''' Disposing the old image releases the file that Image.FromFile keeps open, and navigating to
    ''' an empty address blanks the browser.
    ''' </summary>
    Private Sub z_FjWindowClear()
        Me.labFName.Text = ""
        zc_PicFile = ""
        Me.RichTextBox1.ResetText()
        Me.WebBrowser1.Stop()
        Me.WebBrowser1.Navigate("")

        z_FjWindowClea2()

    End Sub

    '只是清除附件
    Public Sub z_FjWindowClea2()
        If Me.PictureBox1.Image IsNot Nothing Then
            Me.PictureBox1.Image.Dispose()
            Me.PictureBox1.Image = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Graphic files map to picture preview, office and web-or-office files to content-and-text
    ''' preview, and every other extension, including none, to plain text.
    ''' </summary>
    Private Function z_GetPreviewType(ByVal cFjName As String) As zen_PreviewType

        Dim cFileExtName As String
        cFileExtName = System.IO.Path.GetExtension(cFjName)
        Dim enFileTyp As FileType
        enFileTyp = modEvrerelFunc.GetFileType(cFileExtName)
        If enFileTyp = FileType.文件类_图形文件 Then
            Return zen_PreviewType.图形预览
        ElseIf enFileTyp = FileType.文件类_office文档 OrElse enFileTyp = FileType.文件类_web或office Then
            Return zen_PreviewType.附件内容和文本预览
        Else
            Return zen_PreviewType.附件文本
        End If
    End Function

    ''' <summary>
    ''' Index 0 disables Previous, the last index disables Next, and any index in between enables
    ''' both.
    ''' </summary>
    Private Sub z_NexEnaSet()
        If Me.butPre.Visible = False Then
            Me.butPre.Visible = True
            Me.butNex.Visible = True
        End If
        If zn_FjIndex = 0 Then
            Me.butPre.Enabled = False
            Me.butNex.Enabled = True
        ElseIf zn_FjIndex = za_Fjmc.Length - 1 Then
            Me.butPre.Enabled = True
            Me.butNex.Enabled = False
        Else
            Me.butPre.Enabled = True
            Me.butNex.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' The picture type hides text and browser; other types hide only the picture, leaving
    ''' text/browser visibility to z_WebBrowVisible.
    ''' </summary>
    Private Sub z_FjWindowSet()
        Dim FjPreTyp As zen_PreviewType     '文件预览类型
        If za_Fjmc Is Nothing OrElse za_Fjmc.Length <= zn_FjIndex Then
            FjPreTyp = zen_PreviewType.附件文本
        Else
            FjPreTyp = z_GetPreviewType(za_Fjmc(zn_FjIndex))
        End If
        If FjPreTyp = zen_PreviewType.图形预览 Then
            Me.RichTextBox1.Visible = False
            Me.WebBrowser1.Visible = False
            Me.PictureBox1.Visible = True
        Else
            Me.PictureBox1.Visible = False
        End If
    End Sub

    '当前用户没有预览附件的权限时
    Private Sub z_FjNoShow()
        ' z_FjTextShow receives the marker as the name, so the label shows the message and the
        ' text box stays blank.
        z_FjWindowClear()
        z_FjWindowSet()
        z_FjTextShow("", "无预览权限！")
    End Sub

    Private Sub z_FjWindowShow()
        Dim FjPreTyp As zen_PreviewType     '文件预览类型
        Dim cFjName As String               '文件名称
        z_FjWindowClear()
        z_FjWindowSet()

        ' ShowMess and NoShow bracket the host fetch on the wait label passed to z_init.
        If za_Fjmc IsNot Nothing AndAlso za_Fjmc.Length > 0 Then
            cFjName = za_Fjmc(zn_FjIndex)

            Dim cFjwb As String '附件文本

            ShowMess("正在获取预览数据 ...", zo_WaitMess)
            FjPreTyp = z_GetPreviewType(cFjName)
            If FjPreTyp = zen_PreviewType.图形预览 Then
                z_ViewTypeEnab(False, FjPreTyp)
                ' Flag 5 yields a path; a web path goes to the browser, while a local picture path
                ' is kept in zc_PicFile so a click can reload it.
                Dim cPreFile As String = z_DelegFunc1(zo_Deleg1, cFjName, 5)
                If modEvrerelJudge.IsWebPath(cPreFile) Then
                    z_FjPreView(cPreFile, cFjName)
                Else
                    zc_PicFile = cPreFile
                    z_FjPictShow(zc_PicFile, cFjName)
                End If
            ElseIf FjPreTyp = zen_PreviewType.附件内容和文本预览 AndAlso Not zl_TxtView Then
                z_ViewTypeEnab(False, FjPreTyp)
                Dim cPreFile As String = z_DelegFunc1(zo_Deleg1, cFjName, 5)
                z_FjPreView(cPreFile, cFjName)
            Else
                z_WebBrowVisible(False)
                z_ViewTypeEnab(True, FjPreTyp)
                ' Flag 6 returns the attachment's text, displayed in the rich text box.
                cFjwb = z_DelegFunc1(zo_Deleg1, cFjName, 6)
                z_FjTextShow(cFjwb, cFjName)
            End If
            NoShow(zo_WaitMess)
        End If

    End Sub

    Private Sub z_FjTextShow(ByVal cFjwb As String, ByVal cFjName As String)
        If cFjName IsNot Nothing Then
            Me.labFName.Text = cFjName
        End If
        Try
            Me.RichTextBox1.ResetText()
            ' A line break is appended after the text; errors while setting the text are ignored.
            Me.RichTextBox1.Text = cFjwb & vbCrLf
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Web-or-office extensions and web paths open in the browser; anything else is loaded into the
    ''' rich text box with LoadFile, which reads RTF, and a load failure is silently ignored.
    ''' </summary>
    Private Sub z_FjPreView(ByVal cFjFile As String, ByVal cFjName As String)
        Me.labFName.Text = cFjName
        Try


            Dim cFileExtName As String
            cFileExtName = System.IO.Path.GetExtension(cFjFile)
            If modEvrerelFunc.GetFileType(cFileExtName) = FileType.文件类_web或office OrElse modEvrerelJudge.IsWebPath(cFjFile) Then
                z_WebBrowVisible(True)
                WebBrowser1.Stop()
                Me.WebBrowser1.Navigate("")
                ' A random query value makes each address differ, so the browser fetches the file
                ' again instead of reusing a cached copy.
                Dim cExtExprVar As String = "?t1=" & Rnd().ToString
                Me.WebBrowser1.Navigate(cFjFile & cExtExprVar, "_self")
            Else
                z_WebBrowVisible(False)
                Me.RichTextBox1.Clear()
                Me.RichTextBox1.ResetText()
                Me.RichTextBox1.LoadFile(cFjFile)
            End If
        Catch ex As Exception
        End Try

    End Sub

    '将word文本内容粘贴在剪贴板上
    Private Sub z_PastRichTex(ByVal cDocFile As String)
        Dim cEcm As String  '读word文档的错误信息
        Dim oExtractTex As New claExtractTex
        cEcm = oExtractTex.z_WordCopyClip(cDocFile)
        If cEcm <> "" Then
            Exit Sub
        End If
        If System.Windows.Forms.Clipboard.GetDataObject().GetDataPresent(DataFormats.Rtf) OrElse System.Windows.Forms.Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
            Me.RichTextBox1.ReadOnly = False
            Me.RichTextBox1.Rtf = CStr(System.Windows.Forms.Clipboard.GetData(DataFormats.Rtf))
            Me.RichTextBox1.ReadOnly = True
        End If

        System.Windows.Forms.Clipboard.Clear()

    End Sub

    ''' <summary>
    ''' The box is hidden while loading and shown again at the end, even when loading fails.
    ''' </summary>
    Private Sub z_FjPictShow(ByVal cFjFile As String, ByVal cFjName As String)
        Me.labFName.Text = cFjName
        PictureBox1.Visible = False
        ' The box size is saved first because AutoSize changes it; it is restored after the zoom
        ' mode is chosen.
        Dim nBoxWd As Integer = Me.PictureBox1.Size.Width
        Dim nboxHt As Integer = Me.PictureBox1.Size.Height
        Try
            Me.PictureBox1.Image = Image.FromFile(cFjFile)
            Me.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
            Dim nZoomMode As System.Windows.Forms.PictureBoxSizeMode     '缩放模式
            ' The image's own size is what AutoSize gives; Mono does not resize a hidden box.
            If Me.PictureBox1.Image.Width <= nBoxWd AndAlso Me.PictureBox1.Image.Height <= nboxHt Then
                nZoomMode = PictureBoxSizeMode.Normal
            Else
                nZoomMode = PictureBoxSizeMode.Zoom
            End If
            PictureBox1.SizeMode = nZoomMode
            Me.PictureBox1.Size = New Size(nBoxWd, nboxHt)
        Catch ex As Exception

        End Try

        PictureBox1.Visible = True
    End Sub

    ''' <summary>
    ''' The text/content radio panel appears only for content-and-text files; lTextView chooses
    ''' which radio is checked.
    ''' </summary>
    Private Sub z_ViewTypeEnab(ByVal lTextView As Boolean, ByVal enPreType As zen_PreviewType)
        Select Case enPreType
            Case zen_PreviewType.图形预览
                Me.panRadi_preview.Visible = False
            Case zen_PreviewType.附件文本
                Me.panRadi_preview.Visible = False
            Case zen_PreviewType.附件内容和文本预览
                Me.panRadi_preview.Visible = True
                If lTextView Then
                    Me.radYl_txt.Checked = True
                Else
                    Me.radYl_wj.Checked = True

                End If

        End Select

    End Sub

    '控制显示文本或者词组预览
    Private Sub z_WebBrowVisible(ByVal WebBrowserVisi As Boolean)
        ' Visibility is changed only when it differs, and the two views are always shown in
        ' opposition.
        If Not WebBrowserVisi Then
            If Me.WebBrowser1.Visible Then
                Me.WebBrowser1.Visible = False
            End If
            If Not Me.RichTextBox1.Visible Then
                Me.RichTextBox1.Visible = True
            End If
        Else
            If Me.RichTextBox1.Visible Then
                Me.RichTextBox1.Visible = False
            End If
            If Not Me.WebBrowser1.Visible Then
                Me.WebBrowser1.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The right-hand panel is pinned to the right edge with Next and Previous placed to its left;
    ''' the views fill the height below their tops, and the browser copies the picture box's size.
    ''' </summary>
    Private Sub cjFjTextView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.Panel1.Width = Me.Width
        Me.Panel2.Left = Me.Panel1.Width - Me.Panel2.Width
        Me.butNex.Left = Me.Panel2.Left - Me.butNex.Width
        Me.butPre.Left = Me.butNex.Left - Me.butPre.Width

        Me.RichTextBox1.Width = Me.Width
        Me.RichTextBox1.Height = Me.Height - Me.RichTextBox1.Top
        Me.PictureBox1.Width = Me.Width
        Me.PictureBox1.Height = Me.Height - Me.PictureBox1.Top
        Me.WebBrowser1.Width = Me.PictureBox1.Width
        Me.WebBrowser1.Height = Me.PictureBox1.Height
    End Sub

    Private Sub butFjMana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFjMana.Click
        z_DelegFunc1(zo_Deleg1, "", 7)
    End Sub

    Private Sub butLjwj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLjwj.Click
        z_DelegFunc1(zo_Deleg1, "", 8)
    End Sub

    ''' <summary>
    ''' Each click flips the state and icon, then sends the new 0 or 1 state to the host as the
    ''' flag.
    ''' </summary>
    Private Sub butMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMax.Click
        If zn_WinState = 0 Then
            zn_WinState = 1
            Me.butMax.Image = My.Resources.A005_1
            Me.ToolTip1.SetToolTip(Me.butMax, "复原预览窗")
        Else
            zn_WinState = 0
            Me.butMax.Image = My.Resources.A005_2
            Me.ToolTip1.SetToolTip(Me.butMax, "最大化预览窗")
        End If

        z_DelegFunc1(zo_Deleg1, "", zn_WinState)

    End Sub

    ''' <summary>
    ''' Index bounds rely on z_NexEnaSet disabling the button at the first or last file.
    ''' </summary>
    Private Sub butPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPre.Click
        zn_FjIndex -= 1
        z_NexEnaSet()
        z_FjWindowShow()
    End Sub

    Private Sub butNex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNex.Click
        zn_FjIndex += 1
        z_NexEnaSet()
        z_FjWindowShow()
    End Sub

    '图片放大显示
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Reloads the stored picture only when a file name was kept, the box currently has no
        ' image and the file still exists.
        If zc_PicFile <> "" AndAlso Me.PictureBox1.Image Is Nothing AndAlso System.IO.File.Exists(zc_PicFile) Then
            z_FjPictShow(zc_PicFile, System.IO.Path.GetFileName(zc_PicFile))
        End If
    End Sub

    Private Sub radYl_txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radYl_txt.Click
        Me.radYl_txt.Checked = True
        ' The view is rebuilt only when the mode actually changes, so repeated clicks do nothing;
        ' the text box is then forced visible over the browser.
        If zl_TxtView = False Then
            zl_TxtView = True
            z_FjWindowShow()
            z_WebBrowVisible(False)
        End If
    End Sub

    Private Sub radYl_wj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radYl_wj.Click
        Me.radYl_wj.Checked = True
        ' Switching back to content view rebuilds the display so office files reach the
        ' content-preview branch again.
        If zl_TxtView Then
            zl_TxtView = False
            z_FjWindowShow()
        End If
    End Sub

End Class
