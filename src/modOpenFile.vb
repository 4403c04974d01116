' Opens a file or web path with Process.Start and returns the process ID, briefly delaying opens
' that follow each other closely.
Imports System.Threading
Imports System.Windows.Forms
Imports dllEvrerel_cj

Public Class modOpenFile
    ' 用程序的默认方法打开文件。2006.04.02
    Private Shared zt_Time As New Date(1900, 1, 1)
    Public Shared Function OpenFileID(ByVal PFile As String) As Integer
        Return OpenFileID(PFile, ProcessWindowStyle.Normal)
    End Function
    ''' <summary>
    ''' Returns -1001 for a blank path or a failed start (after showing the error), the process ID
    ''' on success, and 1 when the Id cannot be read.
    ''' </summary>
    Public Shared Function OpenFileID(ByVal PFile As String, ByVal enWindowStyle As ProcessWindowStyle) As Integer
        ''返回文件的进程ID
        OpenFileID = -1001
        If PFile Is Nothing OrElse PFile.Trim = "" Then Exit Function
        If modEvrerelJudge.IsWebPath(PFile) Then PFile = PFile.Replace("\", "/")

        '防止文件连续快速打开，只有少数文件打开
        If Now.Ticks - zt_Time.Ticks < 70000000 Then Thread.Sleep(110)
        zt_Time = Now

        Try
            Dim oProcess1 As New Process
            oProcess1.StartInfo.FileName = PFile
            oProcess1.StartInfo.WindowStyle = enWindowStyle
            oProcess1.Start()
            Try
                OpenFileID = oProcess1.Id
            Catch ex As Exception
                OpenFileID = 1
            End Try
            oProcess1.Dispose()

        Catch ex2 As Exception
            Dim cTitle As String = "打开文件有误！" & vbCrLf & PFile & vbCrLf & vbCrLf & ex2.Message
            MessageBox.Show(cTitle, "modOpenFile --提示")
        End Try

    End Function
    Private Shared Sub oProcess1_Exited(ByVal sender As Object, ByVal e As EventArgs)
        MessageBox.Show("已关闭文件", "modOpenFile.oProcess1_Exited")
    End Sub


End Class
