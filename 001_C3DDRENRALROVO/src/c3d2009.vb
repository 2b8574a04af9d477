Imports TBN2NET
Imports TBN2NET.tablas
Imports Autodesk.AutoCAD.Interop.Common
Imports System.Windows.Forms
Imports Autodesk.AECC.Interop.UiLand
Imports Autodesk.AECC.Interop.UiPipe
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.Land
Imports cs = C3D_DREN_RALROVO.C3DRENESG
Public Module c3d2009
    ''' <summary>
    ''' Only a failed Find triggers the Append attempt; if Append also fails, the user is warned and
    ''' nothing is written.
    ''' </summary>
    Sub set_param_si(ByVal obj As IAeccPipeNetworkPart, ByVal tagname As String, ByVal valor As Object)
        Dim Dato As AeccPartDataField
        '***************Funciona para C3D2009
        Try
            Dato = obj.PartDataRecord.Find(tagname)
        Catch
            Try
                ' The appended field is named tagname, the name the callers read it by.
                Dato = obj.PartDataRecord.Append(tagname)
            Catch
                MsgBox(tagname & vbCrLf & Err.Description)
                Exit Sub
            End Try
        End Try
        '----------------------------------
        Try
            ' A refused value is only logged along with the part's catalog; the caller gets no
            ' error.
            Dato.Tag = valor
        Catch
            'pasa cuando quiero poner espacio en un valor numérico
            cs.logme(Err.Description & vbCrLf & tagname & valor & vbCrLf & "catalog=" & cs.find_xml_of_PrtID(obj.PartDataRecord.Find("PrtID").Tag))
        End Try

    End Sub

End Module
