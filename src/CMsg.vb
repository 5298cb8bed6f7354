''' <summary>
''' The table of 32 reply messages that frmMain edits, saves and writes to the device. Slots run
''' from 1 to 32 and slot 0 is unused. Every field is Public and the checks are kept in jagged
''' arrays, so XmlSerializer can write and read the whole table.
''' </summary>
Public Class CMsg
    Public m_strOrigem(32) As String
    Public m_strDestino(32) As String
    Public m_strMsg(32) As String
    Public m_strPt(32) As String
    Public m_strMsgSerial(32) As String
    Public m_nCjDx(32) As Integer
    Public m_nEndDx(32) As Integer
    Public m_nVariavel(32) As Integer
    Public m_nValor(32) As Integer
    Public m_nA1(32) As Integer
    Public m_nA2(32) As Integer
    Public m_nBB(32) As Integer
    Public m_nCtr(32) As Long
    Public m_nPulso(32) As Long

    ' Per message: the phones 1 to 8 it may reach, and inputs or outputs 1 to 4.
    Public m_bTelefone(32)() As Boolean
    Public m_bInOn(32)() As Boolean
    Public m_bInOff(32)() As Boolean
    Public m_bOutOn(32)() As Boolean
    Public m_bOutOff(32)() As Boolean
    Public m_nConta(32)() As Long

    Public Sub New()
        For i As Integer = 0 To 32
            Clear(i)
        Next
    End Sub

    Public Sub Clear(ByVal i As Integer)
        m_strOrigem(i) = ""
        m_strDestino(i) = ""
        m_strMsg(i) = ""
        m_strPt(i) = ""
        m_strMsgSerial(i) = ""
        m_nCjDx(i) = 0
        m_nEndDx(i) = 0
        m_nVariavel(i) = 0
        m_nValor(i) = 0
        m_nA1(i) = 0
        m_nA2(i) = 0
        m_nBB(i) = 0
        m_nCtr(i) = 0
        m_nPulso(i) = 0
        m_bTelefone(i) = New Boolean(8) {}
        m_bInOn(i) = New Boolean(4) {}
        m_bInOff(i) = New Boolean(4) {}
        m_bOutOn(i) = New Boolean(4) {}
        m_bOutOff(i) = New Boolean(4) {}
        m_nConta(i) = New Long(4) {}
    End Sub

    Public Function getCheckAt(ByVal nMsg As Integer, ByVal nFone As Integer) As Boolean
        Return m_bTelefone(nMsg)(nFone)
    End Function

    Public Sub setCheckAt(ByVal nMsg As Integer, ByVal nFone As Integer, ByVal bValue As Boolean)
        m_bTelefone(nMsg)(nFone) = bValue
    End Sub

    Public Function getCheckAtInOn(ByVal nMsg As Integer, ByVal nPorta As Integer) As Boolean
        Return m_bInOn(nMsg)(nPorta)
    End Function

    Public Sub setCheckAtInOn(ByVal nMsg As Integer, ByVal nPorta As Integer, ByVal bValue As Boolean)
        m_bInOn(nMsg)(nPorta) = bValue
    End Sub

    Public Function getCheckAtInOff(ByVal nMsg As Integer, ByVal nPorta As Integer) As Boolean
        Return m_bInOff(nMsg)(nPorta)
    End Function

    Public Sub setCheckAtInOff(ByVal nMsg As Integer, ByVal nPorta As Integer, ByVal bValue As Boolean)
        m_bInOff(nMsg)(nPorta) = bValue
    End Sub

    Public Function getCheckAtOutOn(ByVal nMsg As Integer, ByVal nPorta As Integer) As Boolean
        Return m_bOutOn(nMsg)(nPorta)
    End Function

    Public Sub setCheckAtOutOn(ByVal nMsg As Integer, ByVal nPorta As Integer, ByVal bValue As Boolean)
        m_bOutOn(nMsg)(nPorta) = bValue
    End Sub

    Public Function getCheckAtOutOff(ByVal nMsg As Integer, ByVal nPorta As Integer) As Boolean
        Return m_bOutOff(nMsg)(nPorta)
    End Function

    Public Sub setCheckAtOutOff(ByVal nMsg As Integer, ByVal nPorta As Integer, ByVal bValue As Boolean)
        m_bOutOff(nMsg)(nPorta) = bValue
    End Sub

    Public Function getConta(ByVal nMsg As Integer, ByVal nPorta As Integer) As Long
        Return m_nConta(nMsg)(nPorta)
    End Function

    Public Sub setConta(ByVal nMsg As Integer, ByVal nPorta As Integer, ByVal nValue As Long)
        m_nConta(nMsg)(nPorta) = nValue
    End Sub

    ''' <summary>
    ''' A slot holds a message when it has an origin or a text.
    ''' </summary>
    Public Function isConsistent(ByVal i As Integer) As Boolean
        Return m_strOrigem(i) <> "" Or m_strMsg(i) <> ""
    End Function
End Class
