Option Strict On
Option Explicit On
Imports System.CodeDom.Compiler
Imports System.Reflection


''' <summary>
''' Compiles a user-supplied VB expression once, then evaluates it any number of times against two
''' Double inputs.
''' </summary>
Friend Class EquationEvaluator

    ''' <summary>
    ''' Evaluation depends on this holding a successfully compiled assembly.
    ''' </summary>
    Private results As CompilerResults

    Public Sub New(ByVal expression As String)
        Dim provider As CodeDomProvider = New VBCodeProvider()

        ' The expression is spliced in verbatim as the Return value of Foo. It may therefore use
        ' Tr, tc and unqualified System.Math members, for example "Sqrt(Tr * tc)".
        Dim fonte = "Imports System.Math" & vbCrLf & "Public Module Module1" & vbCrLf & "Function Foo(Tr as double, tc as double) as Double" & vbCrLf & "Return " & expression & vbCrLf & "End Function" & vbCrLf & "End Module"

        ' Configure parameters
        Dim compilerParams =
            New CompilerParameters With {
                .CompilerOptions = "/t:library",
                .GenerateInMemory = True
                      }

        results = provider.CompileAssemblyFromSource(compilerParams, fonte)

        Dim errors As String
        If results.Errors.Count > 0 Then
            For Each oops As CompilerError In results.Errors
                errors = errors & "Error " & oops.ErrorNumber & " at " & oops.Line & ": " & oops.ErrorText & vbCrLf
            Next oops

            Throw New Exception("Errors were found while compiling: " & vbCrLf & errors)
        End If
    End Sub

    Public Function EvaluateExpression(ParamArray args() As Object) As Object
        ' Arguments are passed in order as Tr, then tc. Each must convert to Double, and the
        ' result comes back boxed.
        Return results.CompiledAssembly.GetType("Module1").InvokeMember(
            "Foo",
            BindingFlags.InvokeMethod,
            Nothing,
            Nothing,
            args,
            Nothing,
            Nothing,
            Nothing)
    End Function

End Class
