' ==================================================================
' ===================== 界面
Public Interface claWjsxCtrl
    ''' <summary>
    ''' Value goes in as a String here and comes back as a String from z_GetValue.
    ''' </summary>
    Sub z_Value(ByVal cText As String)     ' 赋值
    Function z_GetValue() As String     ' 取值
    Sub z_ForeColor(ByVal nColor As Integer)        ' 功能：设置前景色
    Sub z_IsEnable(ByVal lEnable As Boolean) ' 功能：设置Enable属性
End Interface
