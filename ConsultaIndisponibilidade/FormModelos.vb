Imports System.IO
Imports System.Text


''' <summary>
''' Edits the positive and negative templates kept in modelos.txt.
''' </summary>
Public Class FormModelos

    ' Caminho do arquivo modelos.txt na mesma pasta do programa
    Private caminhoModelos As String = Path.Combine(Application.StartupPath, "modelos.txt")

    ' Subroutine para salvar os modelos no arquivo
    Private Sub SalvarModelos()
        ' Monta o array com os dados
        Dim linhas() As String = {"[POS]", TextBoxModeloPositivo.Text, "[NEG]", TextBoxModeloNegativo.Text}

        ' Grava no arquivo
        File.WriteAllLines(caminhoModelos, linhas)
    End Sub

    ' Subroutine para carregar os modelos do arquivo
    Friend Sub CarregarModelos()
        ' Verifica se o arquivo existe; se não, cria um exemplo básico
        If Not File.Exists(caminhoModelos) Then
            ' The default file uses the same [POS]/[NEG] layout that the reading loop below
            ' expects.
            Dim linhasPadrao As String = String.Join(Environment.NewLine, {
            "[POS]",
            "Certifico que, em conformidade com o disposto no Provimento nº 39/2014 do CNJ, foi efetuada consulta à Central Nacional de Indisponibilidade de bens, em nome de {Nome} documento {Documento}, obtendo resultado POSITIVO, conforme código HASH {Hash}, na data de {Data} às {Hora}. Quantidade de Ordens: {QtdOrdens}. Protocolos: {Protocolos}.",
            "",
            "[NEG]",
            "Certifico que, em conformidade com o disposto no Provimento nº 39/2014 do CNJ, foi efetuada consulta à Central Nacional de Indisponibilidade de bens, em nome de {Nome} documento {Documento}, obtendo resultado NEGATIVO, conforme código HASH {Hash}, na data de {Data} às {Hora}."
        })
            File.WriteAllText(caminhoModelos, linhasPadrao)
        End If

        ' Lê o arquivo e carrega os blocos corretamente
        Dim linhas() As String = File.ReadAllLines(caminhoModelos)
        Dim textoPos As New StringBuilder()
        Dim textoNeg As New StringBuilder()
        Dim lerPos As Boolean = False
        Dim lerNeg As Boolean = False

        For Each linha In linhas
            ' Markers match after trimming and ignoring case, so a template line reading only
            ' [POS] or [NEG] is taken as a marker on the next load. Lines before the first marker
            ' are dropped.
            If linha.Trim().ToUpper() = "[POS]" Then
                lerPos = True
                lerNeg = False
            ElseIf linha.Trim().ToUpper() = "[NEG]" Then
                lerNeg = True
                lerPos = False
            Else
                If lerPos Then textoPos.AppendLine(linha)
                If lerNeg Then textoNeg.AppendLine(linha)
            End If
        Next

        ' Preenchendo os campos com todo o texto sem truncar
        TextBoxModeloPositivo.Text = textoPos.ToString().Trim()
        ' Trim removes the newline AppendLine leaves at the end and the blank line before [NEG],
        ' so a save and reload gives the same text.
        TextBoxModeloNegativo.Text = textoNeg.ToString().Trim()
    End Sub

    ' Ao carregar o formulário, carrega os modelos
    Private Sub FormModelos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CarregarModelos()
    End Sub

    ' Botão Salvar
    Private Sub ButtonSalvar_Click(sender As Object, e As EventArgs) Handles ButtonSalvar.Click
        ' Salvando os modelos no arquivo
        SalvarModelos()

        ' Mensagem de confirmação
        MessageBox.Show("Modelo Atualizado")
    End Sub
End Class
