' Hides the BackgroundImage, BackgroundImageLayout and Image properties from the design-time
' property list of the control this designer is attached to.
Imports System.Drawing
Imports System.Drawing.Design

Namespace DalnoNix.BS_CollapsibleSplitter
	Public Class CollapsibleSplitterDesigner
		Inherits System.Windows.Forms.Design.ControlDesigner

		Protected Overrides Sub PreFilterProperties(properties As System.Collections.IDictionary)
			' The base designer filters first, so the removals below apply to its result.
			MyBase.PreFilterProperties(properties)
			properties.Remove("BackgroundImage")
			properties.Remove("BackgroundImageLayout")
			properties.Remove("Image")
		End Sub
	End Class
End Namespace
