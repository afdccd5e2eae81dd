Partial Class 绿色笔记
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are declared WithEvents, any method with a Handles clause naming one of
    ''' them is attached when the field is assigned and detached when it is reassigned, so swapping
    ''' a field's object at run time moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents 居中对齐ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左对齐ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 右对齐ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A separator only draws a divider, but declaring it WithEvents still lets a Handles clause
    ''' name it like the menu items around it.
    ''' </summary>
    Friend WithEvents ToolStripSeparatorD1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 作为上标ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 作为下标ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorD2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 首行缩进ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 项目符号ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助LToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparatorT4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparatorC2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 插入文本ICToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 时间ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日期ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自定义图片ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日期时间ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 检查更新NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so a handler
    ''' can touch controls directly, but a slow handler freezes the form; nothing fires until
    ''' Enabled is set or Start is called.
    ''' </summary>
    Friend WithEvents Timer_AutoSave As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparatorS3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' SelectedIndexChanged fires when code sets SelectedIndex as well as when the user picks, so
    ''' code that fills or selects items can re-enter its own handlers.
    ''' </summary>
    Friend WithEvents Com_DB As System.Windows.Forms.ComboBox
    Friend WithEvents 格式刷ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents 粘贴文本NCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导出EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorF2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 批量导入ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A split button raises ButtonClick only for its face, while Click also fires for the arrow
    ''' that opens DropDownItems.
    ''' </summary>
    Friend WithEvents 格式字体ToolStripButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents 加粗字体ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 斜体字体ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 加粗倾斜ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 加下划线ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 加删除线ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 恢复默认ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 使用评价PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 清除颜色ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自动换行ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割记录FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' AfterSelect also fires when code assigns SelectedNode, not only on user clicks.
    ''' </summary>
    Friend WithEvents TreeView_Mark As System.Windows.Forms.TreeView
    Friend WithEvents ToolStripSeparatorF3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ContextMenuStrip appears only when assigned to a component's menu property or opened with
    ''' Show.
    ''' </summary>
    Friend WithEvents Context_Notify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Notify_联系作者 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Notify_Separator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Notify_保持置顶 As System.Windows.Forms.ToolStripMenuItem
End Class
