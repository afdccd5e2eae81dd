''' <summary>
''' Edits paragraph formatting of the main note's selection: loading copies its alignment, indents
''' and bullet into the controls, and OK writes them back before closing, while Cancel changes
''' nothing.
''' </summary>
Public Class 段落格式

    Private Sub Paragraph_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With 绿色笔记.ConText
            ' The items of ComboBox_Align are in the order of HorizontalAlignment: left, right, centre.
            ComboBox_Align.SelectedIndex = .SelectionAlignment
            ' Setting Value outside a control's Minimum and Maximum throws, so each range must
            ' cover the selection's indents.
            NumericUpDown_Indent.Value = .SelectionIndent
            NumericUpDown_RightIndent.Value = .SelectionRightIndent
            NumericUpDown_HangingIndent.Value = .SelectionHangingIndent
            CheckBox_Bullet.Checked = .SelectionBullet
        End With
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        With 绿色笔记.ConText
            ' The combo index maps back to an alignment through the item order noted at load.
            .SelectionAlignment = ComboBox_Align.SelectedIndex
            .SelectionIndent = NumericUpDown_Indent.Value
            .SelectionRightIndent = NumericUpDown_RightIndent.Value
            .SelectionHangingIndent = NumericUpDown_HangingIndent.Value
            .SelectionBullet = CheckBox_Bullet.Checked
        End With
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub
End Class
