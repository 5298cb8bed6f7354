Imports ElvaFen

''' <summary>A whole table, every slot and phone filled, as a user would leave it.</summary>
Public Module Table
    Private ReadOnly Pontos As String() = {"0000", "000,0", "00,00", "0,000", ",0000"}

    Public Function Phone(ByVal j As Integer) As String
        Return "5551" & Format(j * 1234567, "0000000")
    End Function

    ''' <summary>Slot i's text, LIN fields, permissions, IO checks, counts, counter and pulse.</summary>
    Public Sub Fill(ByVal frm As frmMain)
        Dim msg As CMsg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
        For j As Integer = 1 To 8
            frm.m_strTelefone(j) = Phone(j)
        Next
        For i As Integer = 1 To 32
            msg.m_strOrigem(i) = "Celular"
            msg.m_strDestino(i) = "IO"
            msg.m_nEndDx(i) = i Mod 16
            ' A variable or value of 32, a space, reads back as 0.
            msg.m_nVariavel(i) = i Mod 32
            msg.m_nValor(i) = 40 + i
            ' Slot 3 holds no message, as a blank line of the device's reply does.
            msg.m_strMsg(i) = If(i = 3, " ", "Alarme " & Format(i, "00") & " nivel # fora da faixa")
            msg.m_nA1(i) = i
            msg.m_nA2(i) = -3 * i
            msg.m_nBB(i) = 100 + i
            msg.m_strPt(i) = Pontos((i - 1) Mod 5)
            msg.m_nPulso(i) = 10 * i
            For j As Integer = 1 To 8
                msg.setCheckAt(i, j, (i + j) Mod 3 = 0)
            Next
            For d As Integer = 1 To 4
                msg.setCheckAtInOn(i, d, i Mod 2 = 1 And i Mod 4 = d - 1)
                msg.setCheckAtInOff(i, d, i Mod 5 = d)
                msg.setCheckAtOutOn(i, d, (i + d) Mod 4 = 0)
                msg.setCheckAtOutOff(i, d, (i * d) Mod 7 = 1)
            Next
        Next
        ' An input's count sits on the first slot that switches it on.
        msg.setConta(1, 2, 5)
        msg.setConta(3, 4, 9)
        msg.m_nCtr(7) = 250
    End Sub

    ''' <summary>
    ''' Checks that frmMain holds the table Fill made; with all, also the origin and destination,
    ''' which only a file keeps.
    ''' </summary>
    Public Sub AssertSame(ByVal frm As frmMain, ByVal all As Boolean)
        Dim expected As New frmMain()
        Fill(expected)
        Dim e As CMsg = DirectCast(Ui.Field(expected, "MSG"), CMsg)
        Dim a As CMsg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
        Assert.Equal(expected.m_strTelefone, frm.m_strTelefone)
        For i As Integer = 1 To 32
            ' A blank message may come back as "" or " ".
            Assert.Equal(e.m_strMsg(i).Trim(), a.m_strMsg(i).Trim())
            Assert.Equal({e.m_nA1(i), e.m_nA2(i), e.m_nBB(i)}, {a.m_nA1(i), a.m_nA2(i), a.m_nBB(i)})
            Assert.Equal(e.m_strPt(i), a.m_strPt(i))
            Assert.Equal(e.m_nPulso(i), a.m_nPulso(i))
            Assert.Equal(e.m_nCtr(i), a.m_nCtr(i))
            Assert.Equal(e.m_bTelefone(i), a.m_bTelefone(i))
            Assert.Equal(e.m_bInOn(i), a.m_bInOn(i))
            Assert.Equal(e.m_bInOff(i), a.m_bInOff(i))
            Assert.Equal(e.m_bOutOn(i), a.m_bOutOn(i))
            Assert.Equal(e.m_bOutOff(i), a.m_bOutOff(i))
            Assert.Equal(e.m_nConta(i), a.m_nConta(i))
            If all Then
                Assert.Equal({e.m_strOrigem(i), e.m_strDestino(i)}, {a.m_strOrigem(i), a.m_strDestino(i)})
            End If
            ' The field-bus frame that Gravar sends as MSG also brings these back from the device.
            Assert.Equal({e.m_nCjDx(i), e.m_nEndDx(i), e.m_nVariavel(i), e.m_nValor(i)}, {a.m_nCjDx(i), a.m_nEndDx(i), a.m_nVariavel(i), a.m_nValor(i)})
        Next
        expected.Dispose()
    End Sub
End Module
