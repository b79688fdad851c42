Partial Class Master_Purchase
    Inherits System.Windows.Forms.Form

    Friend WithEvents TBatchNo As System.Windows.Forms.TextBox
    Friend WithEvents LBatchNo As System.Windows.Forms.Label
    Friend WithEvents PQuantity As System.Windows.Forms.Panel
    Friend WithEvents TQuantity As System.Windows.Forms.TextBox
    Friend WithEvents LQuantity As System.Windows.Forms.Label
    Friend WithEvents PRate As System.Windows.Forms.Panel
    Friend WithEvents TRate As System.Windows.Forms.TextBox
    Friend WithEvents LRate As System.Windows.Forms.Label
    Friend WithEvents PMRP As System.Windows.Forms.Panel
    Friend WithEvents TMRP As System.Windows.Forms.TextBox
    Friend WithEvents LMRP As System.Windows.Forms.Label
    Friend WithEvents PDiscount As System.Windows.Forms.Panel
    Friend WithEvents TDiscount As System.Windows.Forms.TextBox
    Friend WithEvents LDiscount As System.Windows.Forms.Label
    Friend WithEvents ErrorLable As System.Windows.Forms.Label
    Friend WithEvents TopPNL1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PDate As System.Windows.Forms.Panel
    Friend WithEvents TDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents LDate As System.Windows.Forms.Label
    Friend WithEvents PInvoice As System.Windows.Forms.Panel
    Friend WithEvents TInvoice As System.Windows.Forms.TextBox
    Friend WithEvents LInvoice As System.Windows.Forms.Label
    Friend WithEvents PAccount As System.Windows.Forms.Panel
    Friend WithEvents TAccount As System.Windows.Forms.TextBox
    Friend WithEvents LAccount As System.Windows.Forms.Label
    Friend WithEvents PPricelist As System.Windows.Forms.Panel
    Friend WithEvents TPricelist As System.Windows.Forms.TextBox
    Friend WithEvents LPricelist As System.Windows.Forms.Label
    Friend WithEvents PSalesman As System.Windows.Forms.Panel
    Friend WithEvents TSalesman As System.Windows.Forms.TextBox
    Friend WithEvents LSalesman As System.Windows.Forms.Label
    Friend WithEvents PDoctor As System.Windows.Forms.Panel
    Friend WithEvents TDoctor As System.Windows.Forms.TextBox
    Friend WithEvents LDoctor As System.Windows.Forms.Label
    Friend WithEvents PPatient As System.Windows.Forms.Panel
    Friend WithEvents TPatient As System.Windows.Forms.TextBox
    Friend WithEvents LPatient As System.Windows.Forms.Label
    Friend WithEvents PTowardsVno As System.Windows.Forms.Panel
    Friend WithEvents TTowardsvno As System.Windows.Forms.TextBox
    Friend WithEvents LTowardsvno As System.Windows.Forms.Label
    Friend WithEvents CMsOPtion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BTNBarcodePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents BTNNew As System.Windows.Forms.ToolStripButton
End Class
