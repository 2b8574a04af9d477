' Stand-in for the licence library tbn2net.Utils5: Licence2.Valida always refuses (no licence here).
Namespace tbn2net.Utils5

    Public Module GERAL
        Public LANG As String = "PORTUGUES"
    End Module

    Public Class Licence2
        Public lang As String
        Public Plataforma As String
        Public Progid As String
        Public versao As Integer

        Public Function Valida() As Boolean
            Console.WriteLine("Licença não encontrada: " & Progid & " " & Plataforma)
            Return False
        End Function
    End Class

End Namespace
