' Declares the fields of a user control that is hidden from the toolbox: twenty-four styled
' panels, four buttons, state for the mouse position, text alignment and an icon, and an event
' that reports a start and end time. The panels and buttons are WithEvents fields, so Handles
' clauses can bind to their events.
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Namespace ALLENEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class BSTimeForm : Inherits UserControl
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The panels are numbered 53 through 76. Because the fields are WithEvents, assigning a new
    ''' instance to one moves its Handles bindings to that instance.
    ''' </summary>
    Friend WithEvents BsmPanel53 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel54 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel55 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel56 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel57 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel58 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel59 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel60 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel61 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel62 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel63 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel64 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel65 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel66 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel67 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel68 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel69 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel70 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel71 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel72 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel73 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel74 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel75 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel76 As ALLENEX.BSMPanel
    ''' <summary>
    ''' These buttons come from the BS.CG.WindowUI namespace, not from ALLENEX like the other
    ''' styled controls.
    ''' </summary>
    Friend WithEvents BsButton1 As BS.CG.WindowUI.BSButton
    Friend WithEvents BsButton2 As BS.CG.WindowUI.BSButton
    Friend WithEvents BsButton3 As BS.CG.WindowUI.BSButton
    Friend WithEvents BsButton4 As BS.CG.WindowUI.BSButton

    Dim _mMousPosit As Point '记录鼠标位置
    ''' <summary>
    ''' This pair maps to a StringFormat's Alignment and LineAlignment. Both stay
    ''' StringAlignment.Near, the enum's zero value, until they are assigned.
    ''' </summary>
    Dim _BSStringFormatAlignment As StringAlignment
    Dim _BSStringFormatLineAlignment As StringAlignment
    Dim _BSIcoImage As Bitmap '图标的图
    Dim _BSIcoPoint As Point '图表的坐标

#Region "设置"

    ''' <summary>
    ''' The delegate type fixes the handler signature. A RaiseEvent with no subscribers does
    ''' nothing.
    ''' </summary>
    Public Event BSGetDatetime As BSGetDatetimeEventHandler '获取选中的起始和结束时间

#End Region
End Class
End Namespace
