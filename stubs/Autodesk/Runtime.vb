Namespace Autodesk.AutoCAD.Runtime
End Namespace
