Partial Class 绿色笔记
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, like every field here, so any method whose Handles clause names this
    ''' field is attached to whatever instance is assigned to it, and reassigning the field moves
    ''' those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents FormBoder As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' A ContextMenuStrip only appears when it is assigned to a control's ContextMenuStrip property
    ''' or shown explicitly in code.
    ''' </summary>
    Friend WithEvents ContextMenuStrip_TreeCata As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 新建记录NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Status_Tree As System.Windows.Forms.StatusStrip
    Friend WithEvents 当前ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Status_ConText As System.Windows.Forms.StatusStrip
    Friend WithEvents 文件FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新建NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorF1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 保存SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 另存为AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorE1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 总字数ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 打开OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 替换HCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorE2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Private, unlike the Friend fields, so these edit menu items are reachable only from code
    ''' inside 绿色笔记, not from other types in the assembly.
    ''' </summary>
    Private WithEvents 编辑EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 撤消UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 重做RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 剪切TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 复制CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 粘贴PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 查找FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 全选AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuStrip_MyNote As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' A RichTextBox, so its content can carry formatting and be read either as plain Text or as
    ''' Rtf markup.
    ''' </summary>
    Friend WithEvents ConText As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' TreeView nodes can pick images by index or key from this list only after it is assigned to a
    ''' TreeView's ImageList property.
    ''' </summary>
    Friend WithEvents ImageList_TreeIcon As System.Windows.Forms.ImageList
    Friend WithEvents Tab_Tree As System.Windows.Forms.TabControl
    Friend WithEvents Tab_CCata As System.Windows.Forms.TabPage
    Friend WithEvents TreeView_Cata As System.Windows.Forms.TreeView
    Friend WithEvents Tab_CSech As System.Windows.Forms.TabPage
    Private WithEvents TextBox_FindText As System.Windows.Forms.TextBox
    Friend WithEvents TreeView_Seach As System.Windows.Forms.TreeView
    Friend WithEvents Tab_CHsty As System.Windows.Forms.TabPage
    Friend WithEvents 删除记录DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 复制CCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 剪切TCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 粘贴PCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 新建目录NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' without Invoke, and it fires only while Enabled is true.
    ''' </summary>
    Friend WithEvents Timer_Author As System.Windows.Forms.Timer
    Friend WithEvents 全选ACToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConBoder As System.Windows.Forms.SplitContainer
End Class
