' 本库各窗口使用的基本控件：在标准控件上派生，设计器设置的属性和处理的事件都在基类中。

Public Class cjButton
    Inherits Button
End Class

Public Class cjLabel
    Inherits Label
End Class

Public Class cjComboBox
    Inherits ComboBox
End Class

Public Class cjTextBox
    Inherits TextBox
End Class

Public Class cjCheckBox
    Inherits CheckBox
End Class

Public Class cjRadioButton
    Inherits RadioButton
End Class

Public Class cjPanel
    Inherits Panel
End Class

Public Class cjNumeric
    Inherits NumericUpDown
End Class

''' <summary>
''' 编辑框：zo_CMStrip 是它自己的编辑菜单(也是它的右键菜单)，菜单命令作用于本框。
''' </summary>
Public Class cjEditBox
    Inherits RichTextBox

    ''' <summary>
    ''' Public so callers can add or remove commands; as the box's ContextMenuStrip, any change
    ''' shows on right-click.
    ''' </summary>
    Public zo_CMStrip As New ContextMenuStrip

    Public Sub New()
        ' Each lambda captures Me, so every box's menu acts only on that box.
        zo_CMStrip.Items.Add("撤消(&U)", Nothing, Sub() Me.Undo())
        zo_CMStrip.Items.Add(New ToolStripSeparator)
        zo_CMStrip.Items.Add("剪切(&T)", Nothing, Sub() Me.Cut())
        zo_CMStrip.Items.Add("复制(&C)", Nothing, Sub() Me.Copy())
        ' Pasting as Unicode text keeps RTF formatting and pictures from the clipboard out of the
        ' box.
        zo_CMStrip.Items.Add("粘贴(&P)", Nothing, Sub() Me.Paste(DataFormats.GetFormat(DataFormats.UnicodeText)))
        ' Replacing the selection with "" deletes it; with nothing selected nothing changes.
        zo_CMStrip.Items.Add("删除(&D)", Nothing, Sub() Me.SelectedText = "")
        zo_CMStrip.Items.Add(New ToolStripSeparator)
        zo_CMStrip.Items.Add("全选(&A)", Nothing, Sub() Me.SelectAll())
        Me.ContextMenuStrip = zo_CMStrip
    End Sub
End Class
