Namespace ALLENEX
Partial Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents BsmPanel22 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel45 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel44 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel43 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel42 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel41 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel40 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel39 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel38 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel37 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel36 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel35 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel34 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel33 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel32 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel31 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel30 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel29 As ALLENEX.BSMPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BsmPanel8 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel9 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel10 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel11 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel12 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel13 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel14 As ALLENEX.BSMPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BsmPanel46 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel47 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel48 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel49 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel50 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel51 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel52 As ALLENEX.BSMPanel
End Class
End Namespace
