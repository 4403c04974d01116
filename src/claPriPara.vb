Imports System.Drawing
Imports System.Windows.Forms
Imports dllCommon_cj.namArrays
Imports dllEvrerel_cj.modGlobal

''' <summary>
''' The class has only shared helpers and keeps no state of its own. Each setting is kept in its own
''' file under shaDataConllPath &amp; "\PriPara", so that global path must be assigned before any
''' call. Each Get/Put pair shares one file name, and the window helpers at the end limit saved
''' sizes and positions to the screen's working area.
''' </summary>
Public Class claPriPara

#Region "窗口查询"
    ''' <summary>
    ''' Returns Nothing when ParaXxkFlComb_1.ini does not exist yet, for example before anything was
    ''' saved, so callers must test for Nothing before reading elements. Although it is declared As
    ''' Array, the value is the String array produced by FileToArr.
    ''' </summary>
    Public Shared Function z_GetXxkFlComb_1() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        ' This name must stay identical to the one in z_PutXxkFlComb_1, otherwise saved values are
        ' never read back.
        cSetFile = cFilePath & "\ParaXxkFlComb_1.ini"
        ' The existence check turns a missing file into a Nothing result instead of an exception;
        ' errors raised inside FileToArr on an existing file still reach the caller.
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Counterpart of z_GetXxkFlComb_1: it builds the same path and hands the array to ArrToFile.
    ''' The PriPara folder is not created here.
    ''' </summary>
    Public Shared Sub z_PutXxkFlComb_1(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaXxkFlComb_1.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub

    ''' <summary>
    ''' Same pattern as the _1 pair but with its own file, so the two settings never overwrite each
    ''' other.
    ''' </summary>
    Public Shared Function z_GetXxkFlComb_2() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaXxkFlComb_2.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes what z_GetXxkFlComb_2 later reads, so both file names must change together.
    ''' </summary>
    Public Shared Sub z_PutXxkFlComb_2(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaXxkFlComb_2.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub

    ''' <summary>
    ''' A missing ParaFlBrows1.ini gives Nothing rather than an empty array, so checking Length
    ''' without a Nothing test would throw.
    ''' </summary>
    Public Shared Function z_GetFlBrows1() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlBrows1.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Stores the array that z_GetFlBrows1 returns on the next read.
    ''' </summary>
    Public Shared Sub z_PutFlBrows1(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlBrows1.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub

    ''' <summary>
    ''' Reads a separate file from z_GetFlBrows1, so the two saved states stay independent.
    ''' </summary>
    Public Shared Function z_GetFlBrows2() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlBrows2.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Pairs with z_GetFlBrows2 through the shared ParaFlBrows2.ini name.
    ''' </summary>
    Public Shared Sub z_PutFlBrows2(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlBrows2.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "信息库结构"
    '窗口写写
    Public Shared Function z_GetXxkXd() As Array
        ' Returns Nothing until z_PutXxkXd has written ParaXxkXd.ini at least once.
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaXxkXd.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes ParaXxkXd.ini through ArrToFile, the only writer of that file among this class's
    ''' named pairs; z_PutArr("ParaXxkXd", ...) reaches the same file.
    ''' </summary>
    Public Shared Sub z_PutXxkXd(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaXxkXd.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    ''' <summary>
    ''' Reads ParaFlEdit.ini; callers get Nothing, not an exception, when nothing has been saved.
    ''' </summary>
    Public Shared Function z_GetFlEdit() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlEdit.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Must use the same file name as z_GetFlEdit for the round trip to work.
    ''' </summary>
    Public Shared Sub z_PutFlEdit(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlEdit.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    ''' <summary>
    ''' Returns the array last stored by z_PutFlMult, or Nothing if the file is absent.
    ''' </summary>
    Public Shared Function z_GetFlMult() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlMult.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes ParaFlMult.ini, which z_GetFlMult reads back.
    ''' </summary>
    Public Shared Sub z_PutFlMult(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFlMult.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    ''' <summary>
    ''' Reads ParaSearchFile.ini under the shared PriPara folder and returns Nothing when the file
    ''' is absent.
    ''' </summary>
    Public Shared Function z_GetSearchFile() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaSearchFile.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Stores the array read back by z_GetSearchFile.
    ''' </summary>
    Public Shared Sub z_PutSearchFile(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaSearchFile.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "新增资料"
    ''' <summary>
    ''' Reads Para_NewFile.ini; note the underscore in the file name, which z_Put_NewFile must
    ''' match.
    ''' </summary>
    Public Shared Function z_Get_NewFile() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_NewFile.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Counterpart of z_Get_NewFile; it writes the same Para_NewFile.ini.
    ''' </summary>
    Public Shared Sub z_Put_NewFile(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_NewFile.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "文件管理"
    ''' <summary>
    ''' The 901 and 902 accessors use two distinct files, so each keeps its own saved array.
    ''' </summary>
    Public Shared Function z_Get_FileManage901() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_FileManage901.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes Para_FileManage901.ini for z_Get_FileManage901.
    ''' </summary>
    Public Shared Sub z_Put_FileManage901(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_FileManage901.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    ''' <summary>
    ''' Returns Nothing until z_Put_FileManage902 has saved once.
    ''' </summary>
    Public Shared Function z_Get_FileManage902() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_FileManage902.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes Para_FileManage902.ini, which is read only by z_Get_FileManage902 or by
    ''' z_GetArr("Para_FileManage902").
    ''' </summary>
    Public Shared Sub z_Put_FileManage902(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_FileManage902.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    '导出Excel
    Public Shared Function z_Get_XlsReport() As Array
        ' Reads Para_XlsReport.ini; the result is Nothing when the file is missing.
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_XlsReport.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Stores the array later returned by z_Get_XlsReport.
    ''' </summary>
    Public Shared Sub z_Put_XlsReport(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_XlsReport.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "文件批导入"
    Public Shared Function z_GetFilesIn() As Array
        ' Reads ParaFilesIn.ini and returns Nothing if it is absent.
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFilesIn.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes ParaFilesIn.ini for z_GetFilesIn.
    ''' </summary>
    Public Shared Sub z_PutFilesIn(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFilesIn.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "Word 支持"
    '读Word//////////////////
    Public Shared Function z_Get_WordTest() As Array
        ' Reads Para_WordTest.ini; callers must handle a Nothing result.
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_WordTest.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes Para_WordTest.ini, the file z_Get_WordTest reads.
    ''' </summary>
    Public Shared Sub z_Put_WordTest(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_WordTest.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    '写Word//////////////////
    Public Shared Function z_Get_WordInpu_1() As Array
        ' Reads Para_WordInpu_1.ini, spelled exactly as in z_Put_WordInpu_1.
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_WordInpu_1.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Stores the array that z_Get_WordInpu_1 returns.
    ''' </summary>
    Public Shared Sub z_Put_WordInpu_1(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_WordInpu_1.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
    ''' <summary>
    ''' Kept in its own file, separate from the _1 pair, so the two saved arrays never mix.
    ''' </summary>
    Public Shared Function z_Get_WordInpu_xd() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_WordInpu_xd.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes Para_WordInpu_xd.ini for z_Get_WordInpu_xd.
    ''' </summary>
    Public Shared Sub z_Put_WordInpu_xd(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\Para_WordInpu_xd.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "管理/批量复制和移动"
    ''' <summary>
    ''' Reads ParaTreeMult.ini and returns Nothing when it has never been written.
    ''' </summary>
    Public Shared Function z_GetTreeMult() As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaTreeMult.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes ParaTreeMult.ini, which z_GetTreeMult reads.
    ''' </summary>
    Public Shared Sub z_PutTreeMult(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaTreeMult.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "machine - 文件管理"
    '只在管理模式的文件管理开发时使用
    Public Shared Function z_GetFileManaChi() As Array
        ' Reads ParaFileManaChi.ini under the same PriPara folder as every other accessor here.
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFileManaChi.ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Writes ParaFileManaChi.ini for z_GetFileManaChi.
    ''' </summary>
    Public Shared Sub z_PutFileManaChi(ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\ParaFileManaChi.ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "参数兼容处理性的，在某此功能中使用一次，但未必会永久性使用。"

    ''' <summary>
    ''' Generic reader: the name is used as given, with ".ini" appended. For example,
    ''' z_GetArr("ParaFlEdit") resolves to the same PriPara\ParaFlEdit.ini as z_GetFlEdit, so the
    ''' generic and named accessors share storage when names match. Pass the name without an
    ''' extension, or ".ini" is doubled.
    ''' </summary>
    Public Shared Function z_GetArr(ByVal cNoExtensionName As String) As Array
        Dim arr1() As String = Nothing

        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\" & cNoExtensionName & ".ini"
        If System.IO.File.Exists(cSetFile) Then
            arr1 = FileToArr(cSetFile, True)
        End If

        Return arr1
    End Function
    ''' <summary>
    ''' Generic writer matching z_GetArr; the same name must be used on both sides.
    ''' </summary>
    Public Shared Sub z_PutArr(ByVal cNoExtensionName As String, ByVal arr1() As String)
        Dim cFilePath As String = shaDataConllPath & "\PriPara"
        Dim cSetFile As String

        cSetFile = cFilePath & "\" & cNoExtensionName & ".ini"
        ArrToFile(arr1, cSetFile, False)
    End Sub
#End Region

#Region "窗口大小和位置"
    ''' <summary>
    ''' Width comes from element 0 and height from element 1. Val takes the leading number and CInt
    ''' rounds it, so {"1024","768"} gives 1024×768, while {"abc","x"} gives 0×0, which the overload
    ''' then rejects. Nothing, or fewer than two elements, returns False and leaves nWidth and
    ''' nHeight untouched; otherwise they are overwritten even when the overload returns False.
    ''' </summary>
    Public Shared Function z_GetFormSize(ByVal arr1() As String, ByRef nWidth As Integer, ByRef nHeight As Integer) As Boolean
        If arr1 Is Nothing Then
            Return False
        Else
            If arr1.Length >= 2 Then
                nWidth = CInt(Val(arr1(0)))
                nHeight = CInt(Val(arr1(1)))
                Return z_GetFormSize(nWidth, nHeight)
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Non-positive sizes return False unchanged. Otherwise each dimension is capped to the working
    ''' area of the display containing point (0,0). For example, with a 1920×1040 area, 2000×900
    ''' becomes 1920×900 and True is returned.
    ''' </summary>
    Public Shared Function z_GetFormSize(ByRef nWidth As Integer, ByRef nHeight As Integer) As Boolean
        Dim area As Rectangle
        Dim screenPoint As Point

        If nWidth <= 0 OrElse nHeight <= 0 Then
            Return False
        End If

        screenPoint = New Point(0, 0)
        ' GetWorkingArea excludes taskbars and docked bars, so the cap is smaller than the full
        ' screen size.
        area = Screen.GetWorkingArea(screenPoint)

        If area.Width < nWidth Then
            nWidth = area.Width
        End If
        If area.Height < nHeight Then
            nHeight = area.Height
        End If
        Return True
    End Function
    ''' <summary>
    ''' Only lowers coordinates, keeping the right and bottom edges within the area's width and
    ''' height. With an area width of 1920 and nWidth 800, nX 1500 becomes 1120, while nX 100 stays.
    ''' Negative coordinates are not raised. Pass a size already limited by z_GetFormSize, because a
    ''' width wider than the area makes the limit negative and pushes nX below zero.
    ''' </summary>
    Public Shared Sub z_GetFormLocation(ByVal nWidth As Integer, ByVal nHeight As Integer, ByRef nX As Integer, ByRef nY As Integer)
        Dim area As Rectangle
        Dim screenPoint As Point

        screenPoint = New Point(0, 0)
        area = Screen.GetWorkingArea(screenPoint)

        If nX > area.Width - nWidth Then
            nX = area.Width - nWidth
        End If
        If nY > area.Height - nHeight Then
            nY = area.Height - nHeight
        End If

    End Sub

#End Region
End Class
