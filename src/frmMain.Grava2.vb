' Writes a configuration to a device over a serial port as one long, fixed sequence of keyed
' commands. Grava2 opens a progress window, reopens the port and, only if that succeeds, sends
' every setting through EnviaComando, announcing each step with UpdateProgressBar. Values come
' from My.Settings; some are first refreshed from form controls, so that copying must stay ahead
' of the commands that send those settings. Afterwards the progress window and port are closed; if
' the port cannot be opened, the user is told and the progress form is closed instead.
Option Explicit On

Imports System.IO.Ports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' variaveis para uso do comando


    Private Function Grava2() As Boolean
        ' CHECAR SE A PORTA ESTA EM USO

        OpenProgressBar("Gravando configuração...", 350)
        ' Closing first means OpenPort is always tried from a closed state, even if an earlier run
        ' left the port open.
        ClosePort()
        ' Everything up to the Else runs only when the port opened; the steps below make 315
        ' UpdateProgressBar calls in total.
        If OpenPort() Then

            UpdateProgressBar("Configurando PIN...")
            ' Every EnviaComando call passes the stored PIN as its first argument; in this first
            ' command the PIN is also the value being written.
            EnviaComando(My.Settings.PIN, "PIN", My.Settings.PIN)


            UpdateProgressBar("Configurando CSD...")
            EnviaComando(My.Settings.PIN, "CSD", My.Settings.CSD)


            UpdateProgressBar("Habilita indices...")
            EnviaComando(My.Settings.PIN, "NUM", "0") ' usar sempre numericos


            UpdateProgressBar("Fone operadora...")
            EnviaComando(My.Settings.PIN, "OTL", "222")


            UpdateProgressBar("Telefone 1...")
            EnviaComando(My.Settings.PIN, "TEL01", My.Settings.TEL01)


            UpdateProgressBar("Telefone 2...")
            EnviaComando(My.Settings.PIN, "TEL02", My.Settings.TEL02)


            UpdateProgressBar("Telefone 3...")
            EnviaComando(My.Settings.PIN, "TEL03", My.Settings.TEL03)


            UpdateProgressBar("Telefone 4...")
            EnviaComando(My.Settings.PIN, "TEL04", My.Settings.TEL04)


            UpdateProgressBar("Telefone 5...")
            EnviaComando(My.Settings.PIN, "TEL05", My.Settings.TEL05)


            UpdateProgressBar("Telefone 6...")
            EnviaComando(My.Settings.PIN, "TEL06", My.Settings.TEL06)


            UpdateProgressBar("Telefone 7...")
            EnviaComando(My.Settings.PIN, "TEL07", My.Settings.TEL07)


            UpdateProgressBar("Telefone 8...")
            EnviaComando(My.Settings.PIN, "TEL08", My.Settings.TEL08)


            UpdateProgressBar("Resposta CLP...")
            ' MontaACK is evaluated at this point, so the ACK value reflects whatever it builds
            ' from the current state when this line runs.
            EnviaComando(My.Settings.PIN, "ACK", MontaACK)


            UpdateProgressBar("Configura Premium...")
            EnviaComando(My.Settings.PIN, "UDX", "200") ' MODO PREMIUM INCLUINDO DXQ e DXA


            UpdateProgressBar("Protocolo X...")
            EnviaComando(My.Settings.PIN, "PTX", "0")


            'grupo 2 SMS
            My.Settings.SMS01 = txtSMS1.Text
            ' The first sixteen messages are copied from their text boxes into settings before the
            ' SMS commands run, so what is sent matches the screen; messages 17 to 32 are sent
            ' from settings as already stored.
            My.Settings.SMS02 = txtSMS2.Text
            My.Settings.SMS03 = txtSMS3.Text
            My.Settings.SMS04 = txtSMS4.Text
            My.Settings.SMS05 = txtSMS5.Text
            My.Settings.SMS06 = txtSMS6.Text
            My.Settings.SMS07 = txtSMS7.Text
            My.Settings.SMS08 = txtSMS8.Text
            My.Settings.SMS09 = txtSMS9.Text
            My.Settings.SMS10 = txtSMS10.Text
            My.Settings.SMS11 = txtSMS11.Text
            My.Settings.SMS12 = txtSMS12.Text
            My.Settings.SMS13 = txtSMS13.Text
            My.Settings.SMS14 = txtSMS14.Text
            My.Settings.SMS15 = txtSMS15.Text
            My.Settings.SMS16 = txtSMS16.Text

            'grupo 4 - tabela de dados de cada grupo pulando apenas numeros binarios 1,2,4,8,16,32,64,128,256....

            My.Settings.ELG01 = IIf(InputLevel1.Checked, 1, 0) * 1    ' ELG é CNT
            ' IIf turns a checked box into 1, so it stores its weight: 2 here, 4 and 8 on the next
            ' lines and 1 on the line above, while an unchecked box stores 0.
            My.Settings.ELG03 = IIf(InputLevel2.Checked, 1, 0) * 2
            My.Settings.ELG05 = IIf(InputLevel3.Checked, 1, 0) * 4
            My.Settings.ELG07 = IIf(InputLevel4.Checked, 1, 0) * 8

            ' Same weighting as the ELG group, with InputDigital1 carrying weight 1; for example,
            ' checking only InputDigital3 stores 1 * 4 = 4 in EDG06.
            My.Settings.EDG02 = IIf(InputDigital1.Checked, 1, 0) ' EDG é CNT
            My.Settings.EDG04 = IIf(InputDigital2.Checked, 1, 0) * 2
            My.Settings.EDG06 = IIf(InputDigital3.Checked, 1, 0) * 4
            My.Settings.EDG08 = IIf(InputDigital4.Checked, 1, 0) * 8

            ' The output groups follow the same pattern: OutputLevel4 checked gives SLG15 = 8,
            ' unchecked gives 0.
            My.Settings.SLG09 = IIf(OutputLevel1.Checked, 1, 0) ' SLG é CNT
            My.Settings.SLG11 = IIf(OutputLevel2.Checked, 1, 0) * 2
            My.Settings.SLG13 = IIf(OutputLevel3.Checked, 1, 0) * 4
            My.Settings.SLG15 = IIf(OutputLevel4.Checked, 1, 0) * 8

            My.Settings.SDG10 = IIf(OutputDigital1.Checked, 1, 0) ' SDG é CNT
            My.Settings.SDG12 = IIf(OutputDigital2.Checked, 1, 0) * 2
            My.Settings.SDG14 = IIf(OutputDigital3.Checked, 1, 0) * 4
            My.Settings.SDG16 = IIf(OutputDigital4.Checked, 1, 0) * 8


            UpdateProgressBar("Mensagem SMS 1...")
            ' Messages go out in order SMS01 to SMS32, one command per key, after the copy above.
            EnviaComando(My.Settings.PIN, "SMS01", My.Settings.SMS01)
            UpdateProgressBar("Mensagem SMS 2...")
            EnviaComando(My.Settings.PIN, "SMS02", My.Settings.SMS02)
            UpdateProgressBar("Mensagem SMS 3...")
            EnviaComando(My.Settings.PIN, "SMS03", My.Settings.SMS03)
            UpdateProgressBar("Mensagem SMS 4...")
            EnviaComando(My.Settings.PIN, "SMS04", My.Settings.SMS04)
            UpdateProgressBar("Mensagem SMS 5...")
            EnviaComando(My.Settings.PIN, "SMS05", My.Settings.SMS05)
            UpdateProgressBar("Mensagem SMS 6...")
            EnviaComando(My.Settings.PIN, "SMS06", My.Settings.SMS06)
            UpdateProgressBar("Mensagem SMS 7...")
            EnviaComando(My.Settings.PIN, "SMS07", My.Settings.SMS07)
            UpdateProgressBar("Mensagem SMS 8...")
            EnviaComando(My.Settings.PIN, "SMS08", My.Settings.SMS08)
            UpdateProgressBar("Mensagem SMS 9...")
            EnviaComando(My.Settings.PIN, "SMS09", My.Settings.SMS09)
            UpdateProgressBar("Mensagem SMS 10...")
            EnviaComando(My.Settings.PIN, "SMS10", My.Settings.SMS10)
            UpdateProgressBar("Mensagem SMS 11...")
            EnviaComando(My.Settings.PIN, "SMS11", My.Settings.SMS11)
            UpdateProgressBar("Mensagem SMS 12...")
            EnviaComando(My.Settings.PIN, "SMS12", My.Settings.SMS12)
            UpdateProgressBar("Mensagem SMS 13...")
            EnviaComando(My.Settings.PIN, "SMS13", My.Settings.SMS13)
            UpdateProgressBar("Mensagem SMS 14...")
            EnviaComando(My.Settings.PIN, "SMS14", My.Settings.SMS14)
            UpdateProgressBar("Mensagem SMS 15...")
            EnviaComando(My.Settings.PIN, "SMS15", My.Settings.SMS15)
            UpdateProgressBar("Mensagem SMS 16...")
            EnviaComando(My.Settings.PIN, "SMS16", My.Settings.SMS16)



            UpdateProgressBar("Mensagem SMS 17...")
            EnviaComando(My.Settings.PIN, "SMS17", My.Settings.SMS17)
            UpdateProgressBar("Mensagem SMS 18...")
            EnviaComando(My.Settings.PIN, "SMS18", My.Settings.SMS18)
            UpdateProgressBar("Mensagem SMS 19...")
            EnviaComando(My.Settings.PIN, "SMS19", My.Settings.SMS19)
            UpdateProgressBar("Mensagem SMS 20...")
            EnviaComando(My.Settings.PIN, "SMS20", My.Settings.SMS20)
            UpdateProgressBar("Mensagem SMS 21...")
            EnviaComando(My.Settings.PIN, "SMS21", My.Settings.SMS21)
            UpdateProgressBar("Mensagem SMS 22...")
            EnviaComando(My.Settings.PIN, "SMS22", My.Settings.SMS22)
            UpdateProgressBar("Mensagem SMS 23...")
            EnviaComando(My.Settings.PIN, "SMS23", My.Settings.SMS23)
            UpdateProgressBar("Mensagem SMS 24...")
            EnviaComando(My.Settings.PIN, "SMS24", My.Settings.SMS24)
            UpdateProgressBar("Mensagem SMS 25...")
            EnviaComando(My.Settings.PIN, "SMS25", My.Settings.SMS25)
            UpdateProgressBar("Mensagem SMS 26...")
            EnviaComando(My.Settings.PIN, "SMS26", My.Settings.SMS26)
            UpdateProgressBar("Mensagem SMS 27...")
            EnviaComando(My.Settings.PIN, "SMS27", My.Settings.SMS27)
            UpdateProgressBar("Mensagem SMS 28...")
            EnviaComando(My.Settings.PIN, "SMS28", My.Settings.SMS28)
            UpdateProgressBar("Mensagem SMS 29...")
            EnviaComando(My.Settings.PIN, "SMS29", My.Settings.SMS29)
            UpdateProgressBar("Mensagem SMS 30...")
            EnviaComando(My.Settings.PIN, "SMS30", My.Settings.SMS30)
            UpdateProgressBar("Mensagem SMS 31...")
            EnviaComando(My.Settings.PIN, "SMS31", My.Settings.SMS31)
            UpdateProgressBar("Mensagem SMS 32...")
            EnviaComando(My.Settings.PIN, "SMS32", My.Settings.SMS32)

            ' MENSAGENS POS LIN MSG
            For i = 1 To 32
                ' Format(i, "00") pads the index to two digits, so i = 7 gives the keys POS07,
                ' LIN07 and MSG07; the loop sends 32 × 3 = 96 commands.
                UpdateProgressBar("Mensagem POS " & Format(i, "00") & "...")
                EnviaComando(My.Settings.PIN, "POS" & Format(i, "00"), My.Settings.SMS32)
                UpdateProgressBar("Mensagem LIN " & Format(i, "00") & "...")
                EnviaComando(My.Settings.PIN, "LIN" & Format(i, "00"), My.Settings.SMS32)
                UpdateProgressBar("Mensagem MSG " & Format(i, "00") & "...")
                EnviaComando(My.Settings.PIN, "MSG" & Format(i, "00"), My.Settings.SMS32)
            Next
            ' MENSAGENS POS LIN MSG

            ' MENSAGENS PER SLG SDG ELG EDG PLS
            For i = 1 To 8

                UpdateProgressBar("Mensagem PER " & Format(i, "00") & "...")
                ' The setting is looked up by name through the settings indexer, so i = 3 reads
                ' PER03; each of PER01 to PER08 must exist as a setting or the lookup throws.
                EnviaComando(My.Settings.PIN, "PER" & Format(i, "00"), My.Settings("PER" & Format(i, "00")))

            Next

            For i = 1 To 32
                UpdateProgressBar("Mensagem SLG " & Format(i, "00") & "...")
                ' Each pass sends five commands, 160 in all for i = 1 to 32.
                EnviaComando(My.Settings.PIN, "SLG" & Format(i, "00"), My.Settings.SLG01)
                UpdateProgressBar("Mensagem SDG " & Format(i, "00") & "...")
                EnviaComando(My.Settings.PIN, "SDG" & Format(i, "00"), My.Settings.SDG01)
                UpdateProgressBar("Mensagem ELG " & Format(i, "00") & "...")
                ' ELG, EDG and PLS keys are sent with an empty value.
                EnviaComando(My.Settings.PIN, "ELG" & Format(i, "00"), "")
                UpdateProgressBar("Mensagem EDG " & Format(i, "00") & "...")
                EnviaComando(My.Settings.PIN, "EDG" & Format(i, "00"), "")
                UpdateProgressBar("Mensagem PLS " & Format(i, "00") & "...")
                EnviaComando(My.Settings.PIN, "PLS" & Format(i, "00"), "")
            Next
            ' MENSAGENS PER SLG SDG ELG EDG PLS

            UpdateProgressBar("Mensagem CTR ...")
            ' CTR is sent with an empty value, after all indexed messages and before DXQ and DXA.
            EnviaComando(My.Settings.PIN, "CTR", "")

            UpdateProgressBar("Mensagem DXQ...")
            ' DXQ and DXA are sent last, after UDX was set to 200 earlier in the sequence.
            EnviaComando(My.Settings.PIN, "DXQ", My.Settings.DXQ)

            UpdateProgressBar("Mensagem DXA...")
            EnviaComando(My.Settings.PIN, "DXA", My.Settings.DXA)

            UpdateProgressBar("Fechando porta serial...")
            ' The progress window is closed before the port, so it is already gone when the final
            ' message box appears.
            CloseProgressBar()

            ClosePort()

            If MsgBox("Configuracao gravada. Deseja colocar TelviZa em Modo Execução?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            End If
        Else
            MsgBox("Porta Serial esta em uso por outro aplicativo.")
            ' On this path CloseProgressBar is never reached, so the progress form opened at the
            ' start is closed here directly.
            frmProgressBar.Close()
        End If


        ' Both branches reach this line, so the result is True whether or not the port opened.
        Return True

    End Function

End Class
