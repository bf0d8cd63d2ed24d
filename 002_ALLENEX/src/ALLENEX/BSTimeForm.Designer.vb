Namespace ALLENEX
Partial Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents BsImgAutoButton1 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton2 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton3 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton4 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton5 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton6 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton7 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton8 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsLabel1 As ALLENEX.BSLabel
    Friend WithEvents BsLabel2 As ALLENEX.BSLabel
    Friend WithEvents BsLabel3 As ALLENEX.BSLabel
    Friend WithEvents BsLabel4 As ALLENEX.BSLabel
    Friend WithEvents BsmPanel1 As ALLENEX.BSMPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BsmPanel7 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel6 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel5 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel4 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel3 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel2 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel15 As ALLENEX.BSMPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents BsmPanel21 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel20 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel19 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel18 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel17 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel16 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel28 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel27 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel26 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel25 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel24 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel23 As ALLENEX.BSMPanel
End Class
End Namespace
