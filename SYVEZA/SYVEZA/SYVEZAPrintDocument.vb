Imports System.Drawing.Printing

Namespace SYVEZA
''' <summary>
''' Represents an object to print DXF files.
''' </summary>
Public Class SYVEZAPrintDocument
    Inherits PrintDocument

    Public Sub New()
        MyBase.New()
        ' Requests color output for every page by default; a QueryPageSettings handler can still
        ' change it for a single page.
        Me.DefaultPageSettings.Color = True
    End Sub

    Public Property DrawingHeight As Single

    Public Property DrawingWidth As Single

    ''' <summary>
    ''' Forwarding to the base class keeps the BeginPrint event raised for subscribers; the same
    ''' holds for the overrides below.
    ''' </summary>
    Protected Overrides Sub OnBeginPrint(e As Printing.PrintEventArgs)

        MyBase.OnBeginPrint(e)

    End Sub

    Protected Overrides Sub OnEndPrint(e As Printing.PrintEventArgs)

        MyBase.OnEndPrint(e)

    End Sub

    ''' <summary>
    ''' The base call raises PrintPage, so any drawing on the page is done by the handlers attached
    ''' to that event.
    ''' </summary>
    Protected Overrides Sub OnPrintPage(e As Printing.PrintPageEventArgs)

        MyBase.OnPrintPage(e)

    End Sub

    Protected Overrides Sub OnQueryPageSettings(e As Printing.QueryPageSettingsEventArgs)

        MyBase.OnQueryPageSettings(e)

    End Sub


End Class
End Namespace
