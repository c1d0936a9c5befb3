Imports System.IO
Imports System.IO.Compression
Imports System.Threading
Imports System.Diagnostics

Module Module1
    Sub Main()
        Console.WriteLine("##### Atualização Iniciada.######")
        ' Ignora o caminho do próprio executável (primeiro item)
        Dim args = Environment.GetCommandLineArgs().Skip(1).ToArray()

        ' Both the zip path and the target folder are required; with fewer arguments it prints the
        ' usage and pauses five seconds so the message can be read.
        If args.Length < 2 Then
            Console.WriteLine(" Parâmetros inválidos! Esperado: Atualizador.exe [zipPath] [appPath]")
            Thread.Sleep(5000)
            Return
        End If

        ' Surrounding double quotes are stripped, since paths containing spaces may arrive quoted.
        Dim zipPath As String = args(0).Trim(""""c)
        Dim appPath As String = args(1).Trim(""""c)

        ' Aguarda o app antigo finalizar completamente
        Thread.Sleep(2000)

        Try
            ' Passing True overwrites existing files, so the old application files are replaced in
            ' place.
            ZipFile.ExtractToDirectory(zipPath, appPath, True)
            Console.WriteLine(" Atualizado com sucesso.")
        Catch ex As Exception
            Console.WriteLine("❌ Erro ao extrair: " & ex.Message)
            Thread.Sleep(5000)
            ' Returning here leaves the zip in place and does not restart the application.
            Return
        End Try

        Try
            ' A failed delete is only reported, and the restart still runs.
            File.Delete(zipPath)
            Console.WriteLine("🗑 Arquivo ZIP deletado.")
        Catch ex As Exception
            Console.WriteLine("⚠ Falha ao deletar ZIP: " & ex.Message)
        End Try

        ' Tenta iniciar o app principal novamente
        ' Nome fixo do executável principal
        Dim exeName As String = "ConsultaIndisponibilidade.exe"
        ' The executable must be at the root of appPath after extraction.
        Dim newAppExe As String = Path.Combine(appPath, exeName)

        Try
            Console.WriteLine("🚀 Iniciando o aplicativo atualizado...")
            Process.Start(newAppExe)
        Catch ex As Exception
            Console.WriteLine("❌ Falha ao iniciar o aplicativo: " & ex.Message)
        End Try

        Console.WriteLine("🏁 Atualização finalizada. Encerrando atualizador.")
        ' The pause keeps the final messages visible before the console closes.
        Thread.Sleep(3000)
    End Sub
End Module
