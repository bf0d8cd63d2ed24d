Namespace ALLENEX
Partial Public Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handlers of this type take two DateTime values in the order qishi, then jieshu, so callers
    ''' must keep that order.
    ''' </summary>
    Public Delegate Sub BSGetDatetimeEventHandler(qishi As DateTime, jieshu As DateTime)

    ''' <summary>
    ''' One handler serves BsmPanel1 through BsmPanel48 and BsmPanel60 through BsmPanel76. Panels 49
    ''' to 59 are not listed, so they never reach it. A new panel answers clicks only once it is
    ''' added here.
    ''' </summary>
    Private Sub BsmPanel46_MouseClick(sender As BSMPanel, e As MouseEventArgs) Handles BsmPanel46.MouseClick, BsmPanel45.MouseClick, _
BsmPanel40.MouseClick, BsmPanel39.MouseClick, BsmPanel34.MouseClick, BsmPanel33.MouseClick, BsmPanel28.MouseClick, _
BsmPanel27.MouseClick, BsmPanel22.MouseClick, BsmPanel21.MouseClick, BsmPanel16.MouseClick, BsmPanel15.MouseClick, _
BsmPanel10.MouseClick, BsmPanel9.MouseClick, BsmPanel4.MouseClick, BsmPanel3.MouseClick, BsmPanel44.MouseClick, _
BsmPanel43.MouseClick, BsmPanel38.MouseClick, BsmPanel37.MouseClick, BsmPanel32.MouseClick, BsmPanel31.MouseClick, _
 BsmPanel26.MouseClick, BsmPanel25.MouseClick, BsmPanel20.MouseClick, BsmPanel19.MouseClick, BsmPanel14.MouseClick, _
BsmPanel13.MouseClick, BsmPanel8.MouseClick, BsmPanel7.MouseClick, BsmPanel2.MouseClick, BsmPanel1.MouseClick, BsmPanel48.MouseClick, _
BsmPanel47.MouseClick, BsmPanel42.MouseClick, BsmPanel41.MouseClick, BsmPanel36.MouseClick, BsmPanel35.MouseClick, _
BsmPanel30.MouseClick, BsmPanel29.MouseClick, BsmPanel24.MouseClick, BsmPanel23.MouseClick, BsmPanel18.MouseClick, _
BsmPanel17.MouseClick, BsmPanel12.MouseClick, BsmPanel11.MouseClick, BsmPanel6.MouseClick, BsmPanel5.MouseClick, _
BsmPanel60.MouseClick, BsmPanel61.MouseClick, BsmPanel62.MouseClick, BsmPanel63.MouseClick, _
BsmPanel64.MouseClick, BsmPanel65.MouseClick, BsmPanel66.MouseClick, BsmPanel67.MouseClick, _
BsmPanel68.MouseClick, BsmPanel69.MouseClick, BsmPanel70.MouseClick, BsmPanel71.MouseClick, _
BsmPanel72.MouseClick, BsmPanel73.MouseClick, BsmPanel74.MouseClick, BsmPanel75.MouseClick, _
BsmPanel76.MouseClick

    End Sub
    ''' <summary>
    ''' This list names the same panels as the MouseClick handler, so change both together. If
    ''' BSMPanel keeps the usual Windows Forms order, a double-click first raises MouseClick and
    ''' only then DoubleClick, so work done on a single click also runs here.
    ''' </summary>
    Private Sub BsmPanel46_DoubleClick(sender As BSMPanel, e As MouseEventArgs) Handles BsmPanel46.DoubleClick, BsmPanel45.DoubleClick, _
BsmPanel40.DoubleClick, BsmPanel39.DoubleClick, BsmPanel34.DoubleClick, BsmPanel33.DoubleClick, _
BsmPanel28.DoubleClick, BsmPanel27.DoubleClick, BsmPanel22.DoubleClick, BsmPanel21.DoubleClick, BsmPanel16.DoubleClick, _
BsmPanel15.DoubleClick, BsmPanel10.DoubleClick, BsmPanel9.DoubleClick, BsmPanel4.DoubleClick, BsmPanel3.DoubleClick, _
BsmPanel44.DoubleClick, BsmPanel43.DoubleClick, BsmPanel38.DoubleClick, BsmPanel37.DoubleClick, BsmPanel32.DoubleClick, _
BsmPanel31.DoubleClick, BsmPanel26.DoubleClick, BsmPanel25.DoubleClick, BsmPanel20.DoubleClick, BsmPanel19.DoubleClick, _
BsmPanel14.DoubleClick, BsmPanel13.DoubleClick, BsmPanel8.DoubleClick, BsmPanel7.DoubleClick, BsmPanel2.DoubleClick, _
BsmPanel1.DoubleClick, BsmPanel48.DoubleClick, BsmPanel47.DoubleClick, BsmPanel42.DoubleClick, BsmPanel41.DoubleClick, _
BsmPanel36.DoubleClick, BsmPanel35.DoubleClick, BsmPanel30.DoubleClick, BsmPanel29.DoubleClick, BsmPanel24.DoubleClick, _
BsmPanel23.DoubleClick, BsmPanel18.DoubleClick, BsmPanel17.DoubleClick, BsmPanel12.DoubleClick, BsmPanel11.DoubleClick, _
BsmPanel6.DoubleClick, BsmPanel5.DoubleClick, BsmPanel60.DoubleClick, BsmPanel61.DoubleClick, BsmPanel62.DoubleClick, _
BsmPanel63.DoubleClick, BsmPanel64.DoubleClick, BsmPanel65.DoubleClick, _
BsmPanel66.DoubleClick, BsmPanel67.DoubleClick, BsmPanel68.DoubleClick, BsmPanel69.DoubleClick, _
BsmPanel70.DoubleClick, BsmPanel71.DoubleClick, BsmPanel72.DoubleClick, BsmPanel73.DoubleClick, _
BsmPanel74.DoubleClick, BsmPanel75.DoubleClick, BsmPanel76.DoubleClick

    End Sub
End Class
End Namespace
