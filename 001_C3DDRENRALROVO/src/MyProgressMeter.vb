Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Windows.Forms
''' <summary>
''' Wraps the AutoCAD ProgressMeter and listens for Escape through an application message filter
''' registered in the constructor. Call seta_params first, then count_and_cancel once per step, then
''' fim to stop the meter and remove the filter.
''' </summary>
Public Class MyProgressMeter
    Implements IMessageFilter
    Dim maxvalue As Integer
    Private pm As Autodesk.AutoCAD.Runtime.ProgressMeter
    Private Const WM_KEYDOWN As Integer = &H100
    Public bCanceled As Boolean = False

    Private Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Then
            Dim keyCode As Keys = CType(CType(m.WParam, Integer) And CType(Keys.KeyCode, Integer), Keys)
            If m.Msg = WM_KEYDOWN AndAlso keyCode = Keys.Escape Then
                bCanceled = True
            End If
            ' Every key-down message is consumed while the filter is active, not just Escape, so
            ' no keystroke reaches other windows.
            Return True
        End If
        Return False
    End Function

    Public Sub fim()
        pm.Stop()
        System.Windows.Forms.Application.RemoveMessageFilter(Me)
    End Sub
     Public Function count_and_cancel() As Boolean
        ' DoEvents pumps pending messages so the filter can see an Escape press; once cancelled,
        ' fim has already run here.
        System.Windows.Forms.Application.DoEvents()
        pm.MeterProgress()

        If bCanceled Then Call fim()

        Return bCanceled
    End Function

 

    Public Sub seta_params(ByVal maxval As Integer, ByVal msg As String)
        pm.SetLimit(maxval)
        pm.Start(msg)
        maxvalue = maxval
        ' Clears any earlier cancel so the meter can be reused.
        bCanceled = False
    End Sub

    Public Sub New()
        System.Windows.Forms.Application.AddMessageFilter(Me)
        pm = New Autodesk.AutoCAD.Runtime.ProgressMeter

    End Sub

End Class
