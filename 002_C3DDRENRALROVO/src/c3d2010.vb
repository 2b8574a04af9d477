' Writes a value into a named part-data field of a Civil 3D pipe network part. If the COM lookup
' of the field throws, the field is appended. The field's units are temporarily set to "m" or "ft"
' to match the drawing units. The part is then opened for write in a transaction through its
' ObjectId, the value is converted to the field's data type, and the record is assigned back and
' committed. Failures are logged, and the saved units are restored in every case.
Imports Autodesk.AutoCAD.Interop
Imports AeccDbMgd
Imports Autodesk.AutoCAD.Interop.Common
Imports acmgd
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.Civil.Land
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices
Imports Autodesk.Civil
Imports Autodesk.Civil.DatabaseServices.Styles
Imports TBN2NET
Imports System.Linq
Imports Autodesk.Civil.Settings
Imports Autodesk.Civil.PipeNetwork.DatabaseServices
Imports POINTTO3D = Autodesk.AutoCAD.Geometry.Point3d
Imports POINTTO2D = Autodesk.AutoCAD.Geometry.Point2d
Imports Autodesk.AutoCAD.Customization

Public Module c3d2010
    Public ver As Integer = 2010

    Public Sub set_param_si(obj As Autodesk.AECC.Interop.Pipe.IAeccPipeNetworkPart, tagname As String, valor As Object)
        Dim dat As Autodesk.AECC.Interop.Pipe.AeccPartDataField
        Try
            dat = obj.PartDataRecord.Find(tagname)
        Catch
            Try
                ' Only reached when Find throws; the appended field is named tagname, the name
                ' the managed lookup below and the callers read it by.
                dat = obj.PartDataRecord.Append(tagname, 0)
            Catch
                ' If appending also fails, the message names the tag and the method returns
                ' without writing anything.
                MsgBox(tagname & vbCrLf & Err.Description)
                Exit Sub
            End Try

        End Try

        ' Kept so the field's units can be put back after the commit, or after a failure.
        Dim s_units As String = dat.Units
        Try
            If CivilApplication.ActiveDocument.Settings.DrawingSettings.UnitZoneSettings.DrawingUnits = Autodesk.Civil.Settings.DrawingUnitType.Meters Then
                dat.Units = "m"
            Else
                dat.Units = "ft"
            End If


            Using tx As Transaction = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.TransactionManager.StartTransaction()
                Dim parte As Object = tx.GetObject(AcadObjectToObjectID(obj), OpenMode.ForWrite)
                Dim prdr As PartDataRecord = parte.PartData
                Dim dtfld As PartDataField = prdr.GetDataFieldBy(tagname)
                ' Only data types 1 to 4 get a conversion; any other type leaves the value
                ' untouched, but the record is still reassigned and committed.
                Select Case dtfld.DataType
                    Case 1
                        dtfld.Value = CDbl(valor)
                    Case 4
                        dtfld.Value = CStr(valor)
                    Case 2
                        dtfld.Value = CInt(valor)
                    Case 3
                        dtfld.Value = CBool(valor)
                End Select
                ' Assigning the record back to the part is what stores the changed field value on
                ' it.
                parte.PartData = prdr
                tx.Commit()
            End Using

        Catch
            ' Reached if a conversion or the transaction throws; the uncommitted transaction is
            ' discarded when the Using block exits.
            logme(vbLf & obj.Name & "->" & tagname & "=" & valor)
        Finally
            dat.Units = s_units
        End Try

    End Sub

End Module
