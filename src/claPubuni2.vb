Imports System
Imports System.Xml
Imports System.Windows.Forms
Imports dllCommon_cj
Imports dllEvrerel_cj
Imports dllEvrerel_cj.modGlobal

''' <summary>
''' Application-wide settings are held as shared fields and persisted as child elements of BootNode
''' in shaDataConllPath\Pubuni2.xml. InitPropValue loads them and SavePubunit writes them back. Both
''' first call the same-named method of claPubunit, and SavePubunit builds a fresh file through
''' z_CreaPubunitFile when none exists.
''' </summary>
Public Class claPubuni2
    ''' <summary>
    ''' Held as plain text in memory; only the XML copy is encrypted, and an empty value is stored
    ''' as empty.
    ''' </summary>
    Public Shared PassWord As String = ""
    ''' <summary>
    ''' Defaults like this one remain in effect whenever Pubuni2.xml is missing, because
    ''' InitPropValue then returns before assigning anything.
    ''' </summary>
    Public Shared MainCaption As String = "利和信息管理系统"
    ''' <summary>
    ''' Default size, replaced by InitPropValue through Val, so a missing or non-numeric node loads
    ''' as 0.
    ''' </summary>
    Public Shared MainWidth As Integer = 780
    Public Shared MainHeight As Integer = 560
    ''' <summary>
    ''' Stored and reloaded as a plain integer through ToString and Val.
    ''' </summary>
    Public Shared MainWindowState As Integer = 2

    '0 - 无状态条, 1 - 状态条
    Public Shared MainToolStrip As Integer = 1

    '信息库相连接，0 不连接，1 连接
    Public Shared XxkLinkShow As Integer = 1
    '连接内容的大小和颜色
    Public Shared XxkLinkFontSize As Integer = 11
    ''' <summary>
    ''' ToArgb returns a signed Int32, so opaque white is -1; it is written as "-1" and Val reads
    ''' the sign back correctly.
    ''' </summary>
    Public Shared XxkLinkFontArgb As Integer = Color.White.ToArgb
    ''' <summary>
    ''' Saved and reloaded through Val, so any non-numeric text in the file becomes 0.
    ''' </summary>
    Public Shared CurXxkbh As Integer = 0

    '201408 FormMain, many data file class as well
    Public Shared CurBmc As String = "001"

    '0.25L200614
    Public Shared Curwjfl As String = ""

    '0.25L200704
    '信息库是怎样的压缩方式打包的 2021/11/15
    Public Shared cXxkPackTime As String = ""

    '2013/10/24 用户名称
    Public Shared UserName As String = ""

    '0.25L201201

    Public Shared MainPicFile As String = ""

    '0.25L201301
    Public Shared nXxkFlCMStrip As String = 0

    '0.25L102209
    Public Shared nFlExpand As String = 0

    '0.25L202211
    Public Shared cMc_Xxk As String = "信息库" '大类，信息库显示类型
    ''' <summary>
    ''' Replaced at load only when the cMc_Xxk node exists; otherwise these defaults stay for the
    ''' session.
    ''' </summary>
    Public Shared cMc_Xm As String = "数据表"   '项目，数据表显示类型
    ''' <summary>
    ''' Like cMc_Xm, this keeps its default whenever InitPropValue finds no cMc_Xxk node.
    ''' </summary>
    Public Shared cMc_Fl As String = "数据分类" '分类，数据分类显示类型

    '可以定义插件关起相关的 信息库库文件列表

    Private Shared Function z_CreaPubunitFile(ByVal cPubuni2File As String) As String
        ' An empty string means success; any exception message is returned instead of being
        ' thrown.
        Dim cErr As String = ""

        Try
            ' 如果数据文件夹不存在，建立
            Dim direc As String
            ' The target folder is created first so that Xmldoc.Save does not fail on a missing
            ' directory.
            direc = System.IO.Path.GetDirectoryName(cPubuni2File)
            If IO.Directory.Exists(direc) = False Then
                IO.Directory.CreateDirectory(direc)
            End If

            Dim Xmldoc As XmlDocument = New XmlDocument
            Dim declarationNode As XmlDeclaration = Xmldoc.CreateXmlDeclaration("1.0", "utf-8", "")
            Dim firstNode As XmlElement
            Dim SecondNode As XmlElement

            Xmldoc.AppendChild(declarationNode)

            ' Element names must match the XPaths used in InitPropValue and SavePubunit, for
            ' example "/BootNode/MainWidth".
            firstNode = Xmldoc.CreateElement("BootNode")
            Xmldoc.AppendChild(firstNode)

            SecondNode = Xmldoc.CreateElement("PassWord")
            ' The password goes through z_EncrStri, so an empty password is written as an empty
            ' element.
            SecondNode.InnerText = z_EncrStri(PassWord) '加密
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("MainCaption")
            SecondNode.InnerText = MainCaption
            firstNode.AppendChild(SecondNode)


            SecondNode = Xmldoc.CreateElement("MainWidth")
            SecondNode.InnerText = MainWidth.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("MainHeight")
            SecondNode.InnerText = MainHeight.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("MainWindowState")
            SecondNode.InnerText = MainWindowState.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("MainToolStrip")
            SecondNode.InnerText = MainToolStrip.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("XxkLinkShow")
            SecondNode.InnerText = XxkLinkShow.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("XxkLinkFontSize")
            SecondNode.InnerText = XxkLinkFontSize.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("XxkLinkFontArgb")
            SecondNode.InnerText = XxkLinkFontArgb.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("CurXxkbh")
            SecondNode.InnerText = CurXxkbh.ToString
            firstNode.AppendChild(SecondNode)


            SecondNode = Xmldoc.CreateElement("CurBmc")
            SecondNode.InnerText = CurBmc
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("Curwjfl")
            SecondNode.InnerText = Curwjfl
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("cXxkPackTime")
            SecondNode.InnerText = cXxkPackTime
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("UserName")
            SecondNode.InnerText = UserName
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("MainPicFile")
            SecondNode.InnerText = MainPicFile
            firstNode.AppendChild(SecondNode)


            SecondNode = Xmldoc.CreateElement("nXxkFlCMStrip")
            SecondNode.InnerText = nXxkFlCMStrip.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("nFlExpand")
            SecondNode.InnerText = nFlExpand.ToString
            firstNode.AppendChild(SecondNode)

            SecondNode = Xmldoc.CreateElement("cMc_Xxk")
            SecondNode.InnerText = cMc_Xxk
            firstNode.AppendChild(SecondNode)
            SecondNode = Xmldoc.CreateElement("cMc_Xm")
            SecondNode.InnerText = cMc_Xm
            firstNode.AppendChild(SecondNode)
            SecondNode = Xmldoc.CreateElement("cMc_Fl")
            SecondNode.InnerText = cMc_Fl
            firstNode.AppendChild(SecondNode)

            ' Save writes the whole document, replacing any file at that path.
            Xmldoc.Save(cPubuni2File)

        Catch ex As Exception
            cErr = ex.Message
        End Try

        Return cErr
    End Function
    'Rsu加密字符串，如果是空串，不加密
    Private Shared Function z_EncrStri(ByVal cStri As String) As String
        Dim DesCrypt As claDESCrypt
        ' An empty string is returned unencrypted, which is why readers skip decryption when the
        ' stored text is empty. cStri must not be Nothing, because .Length is read.
        If cStri.Length > 0 Then
            DesCrypt = New claDESCrypt("YOUR_DES_KEY")
            z_EncrStri = DesCrypt.EncryptData(cStri)

        Else
            z_EncrStri = ""
        End If
    End Function


    ''' <summary>
    ''' Acts only when cSjjlj\Pubuni2.xml exists and returns True either way. The shared PassWord
    ''' field is not updated, so a later SavePubunit writes that field back over this value.
    ''' </summary>
    Public Shared Function PutPassWord(ByVal cPassWord As String, ByVal cSjjlj As String) As Boolean

        Dim cFile As String = cSjjlj & "\Pubuni2.xml"
        Dim cPassword2 As String

        If System.IO.File.Exists(cFile) Then
            Dim DesCrypt As claDESCrypt
            Dim XmlOper As claXmlOper

            XmlOper = New claXmlOper(cFile)

            ' Applies the same empty-stays-empty rule as z_EncrStri.
            If cPassWord.Length > 0 Then
                DesCrypt = New claDESCrypt("YOUR_DES_KEY")
                cPassword2 = DesCrypt.EncryptData(cPassWord)
            Else
                cPassword2 = ""
            End If

            XmlOper.ChangeNodeVal("/BootNode/PassWord", cPassword2, True)
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns "" when the file is missing. If the node yields Nothing, that Nothing is returned
    ''' unchanged, so callers should test for it.
    ''' </summary>
    Public Shared Function GetPassWord(ByVal cSjjLj As String) As String
        Dim cFile As String = cSjjLj & "\Pubuni2.xml"
        Dim XmlOper As claXmlOper
        Dim cPassword As String = ""

        If System.IO.File.Exists(cFile) Then
            XmlOper = New claXmlOper(cFile)

            cPassword = XmlOper.GetNodeVal("/BootNode/PassWord")

            If cPassword IsNot Nothing AndAlso cPassword.Length > 0 Then
                Dim DesCrypt As claDESCrypt
                DesCrypt = New claDESCrypt("YOUR_DES_KEY")
                cPassword = DesCrypt.DecryptData(cPassword)
            End If

        End If

        Return cPassword

    End Function
    ''' <summary>
    ''' Call this after shaDataConllPath is set. The claPubunit settings load first, and any
    ''' exception while reading Pubuni2.xml is swallowed, so fields read before the failure keep
    ''' their loaded values and later ones keep their previous values.
    ''' </summary>
    Public Shared Sub InitPropValue()
        Dim cFile As String
        Dim cValue As String

        '11 - dllEvrerel_cj
        claPubunit.InitPropValue()

        '22 - dllEvrerel_cj2
        cFile = shaDataConllPath & "\Pubuni2.xml"

        If shaDataConllPath = "" Then
            MessageBox.Show("程序错误！，尚未给 .shaDataConllPath 赋值。", "claPubuni2.InitPropValue --提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If System.IO.File.Exists(cFile) = False Then
            Exit Sub
        End If

        Try
            Dim XmlOper As claXmlOper = New claXmlOper(cFile)
            Dim DesCrypt As claDESCrypt

            PassWord = XmlOper.GetNodeVal("/BootNode/PassWord")

            ' If the PassWord node is absent and GetNodeVal yields Nothing, reading .Length
            ' throws. The Catch then skips every field below.
            If PassWord.Length > 0 Then
                DesCrypt = New claDESCrypt("YOUR_DES_KEY")
                PassWord = DesCrypt.DecryptData(PassWord)
            End If

            MainCaption = XmlOper.GetNodeVal("/BootNode/MainCaption")
            ' Val reads the leading number, so "780" gives 780 and text with no leading digits
            ' gives 0.
            MainWidth = CInt(Val(XmlOper.GetNodeVal("/BootNode/MainWidth")))
            MainHeight = CInt(Val(XmlOper.GetNodeVal("/BootNode/MainHeight")))

            MainWindowState = CInt(Val(XmlOper.GetNodeVal("/BootNode/MainWindowState")))

            MainToolStrip = CInt(Val(XmlOper.GetNodeVal("/BootNode/MainToolStrip")))


            XxkLinkShow = CInt(Val(XmlOper.GetNodeVal("/BootNode/XxkLinkShow")))
            XxkLinkFontSize = CInt(Val(XmlOper.GetNodeVal("/BootNode/XxkLinkFontSize")))
            XxkLinkFontArgb = CInt(Val(XmlOper.GetNodeVal("/BootNode/XxkLinkFontArgb")))

            CurXxkbh = CInt(Val(XmlOper.GetNodeVal("/BootNode/CurXxkbh")))

            CurBmc = XmlOper.GetNodeVal("/BootNode/CurBmc")
            Curwjfl = XmlOper.GetNodeVal("/BootNode/Curwjfl")
            cXxkPackTime = XmlOper.GetNodeVal("/BootNode/cXxkPackTime")

            UserName = XmlOper.GetNodeVal("/BootNode/UserName")

            MainPicFile = XmlOper.GetNodeVal("/BootNode/MainPicFile")
            '0.25L201301
            cValue = XmlOper.GetNodeVal("/BootNode/nXxkFlCMStrip")
            ' The nXxkFlCMStrip and nFlExpand nodes are handled as a pair: when the first is
            ' absent, both are added with "0" and the fields keep their defaults.
            If cValue Is Nothing Then
                XmlOper.AddNewNode("/BootNode/nXxkFlCMStrip", "0", True)
                XmlOper.AddNewNode("/BootNode/nFlExpand", "0", True)
            Else
                ' The value is normalised through Val, so "1abc" is stored as "1" and "abc" as
                ' "0".
                nXxkFlCMStrip = CStr(Val(cValue))

                '0.25L102209
                nFlExpand = CStr(Val(XmlOper.GetNodeVal("/BootNode/nFlExpand")))
            End If

            '写信息库结构要用到的大类、项目、分类
            '0.25L202211
            cValue = XmlOper.GetNodeVal("/BootNode/cMc_Xxk")
            ' When cMc_Xxk is absent, all three name nodes are added to the file, but the fields
            ' are not assigned in this branch.
            If cValue Is Nothing Then
                XmlOper.AddNewNode("/BootNode/cMc_Xxk", "信息库", True)
                XmlOper.AddNewNode("/BootNode/cMc_Xm", "数据表", True)
                XmlOper.AddNewNode("/BootNode/cMc_Fl", "分类", True)
            Else
                cMc_Xxk = cValue
                '0.25L102209
                cMc_Xm = XmlOper.GetNodeVal("/BootNode/cMc_Xm")
                cMc_Fl = XmlOper.GetNodeVal("/BootNode/cMc_Fl")
            End If

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Returns True only when the Pubuni2.xml create or update reports no error; the result of
    ''' claPubunit.SavePubunit is ignored.
    ''' </summary>
    Public Shared Function SavePubunit() As Boolean
        Dim cFile As String
        Dim cErr As String

        '11
        claPubunit.SavePubunit()

        '22
        cFile = shaDataConllPath & "\Pubuni2.xml"
        If System.IO.File.Exists(cFile) = False Then
            ' With no existing file, the whole document is built from the current field values.
            cErr = z_CreaPubunitFile(cFile)
        Else
            Dim XmlOper As claXmlOper = New claXmlOper(cFile)

            '加密
            XmlOper.ChangeNodeVal("/BootNode/PassWord", z_EncrStri(PassWord), False)

            XmlOper.ChangeNodeVal("/BootNode/MainCaption", MainCaption, False)

            XmlOper.ChangeNodeVal("/BootNode/MainWidth", MainWidth.ToString, False)
            XmlOper.ChangeNodeVal("/BootNode/MainHeight", MainHeight.ToString, False)

            XmlOper.ChangeNodeVal("/BootNode/MainWindowState", MainWindowState.ToString, False)

            XmlOper.ChangeNodeVal("/BootNode/MainToolStrip", MainToolStrip.ToString, False)

            XmlOper.ChangeNodeVal("/BootNode/XxkLinkShow", XxkLinkShow.ToString, False)
            XmlOper.ChangeNodeVal("/BootNode/XxkLinkFontSize", XxkLinkFontSize.ToString, False)
            XmlOper.ChangeNodeVal("/BootNode/XxkLinkFontArgb", XxkLinkFontArgb.ToString, False)

            XmlOper.ChangeNodeVal("/BootNode/CurXxkbh", CurXxkbh.ToString, False)

            XmlOper.ChangeNodeVal("/BootNode/CurBmc", CurBmc, False)
            XmlOper.ChangeNodeVal("/BootNode/Curwjfl", Curwjfl, False)
            XmlOper.ChangeNodeVal("/BootNode/cXxkPackTime", cXxkPackTime, False)

            XmlOper.ChangeNodeVal("/BootNode/UserName", UserName, False)

            XmlOper.ChangeNodeVal("/BootNode/MainPicFile", MainPicFile, False)
            '0.25L201301
            XmlOper.ChangeNodeVal("/BootNode/nXxkFlCMStrip", nXxkFlCMStrip.ToString, False)
            '0.25L102209
            XmlOper.ChangeNodeVal("/BootNode/nFlExpand", nFlExpand.ToString, False)
            '0.25L102209
            XmlOper.ChangeNodeVal("/BootNode/cMc_Xxk", cMc_Xxk, False)
            XmlOper.ChangeNodeVal("/BootNode/cMc_Xm", cMc_Xm, False)
            XmlOper.ChangeNodeVal("/BootNode/cMc_Fl", cMc_Fl, False)

            ' UpdateXmlFile's returned string is treated as an error message, and the method
            ' returns True only when it is empty.
            cErr = XmlOper.UpdateXmlFile()

        End If

        If cErr = "" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
