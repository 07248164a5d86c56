''' <summary>
''' Le Disc 2 : sa mémoire, ses ports et le lien avec l'Hector (port F0h-F2h de l'Hector).
''' Carte mémoire du Z80 Disc 2 : tant que BST est faux (après un Reset), le microcode MemROM est
''' lu de 0000h à 3FFFh ; la RAM de 64K est partout ailleurs, et sous la ROM pour les écritures.
''' Ports du Z80 Disc 2 :
'''   10h IN  : registre d'état du uPD765
'''   11h IN/OUT : registre de données du uPD765 (résultats / commandes)
'''   12h IN/OUT : octet DMA du uPD765 (un octet de secteur, sur NMI)
'''   20h IN  : octet envoyé par l'Hector (efface r_ready) ; OUT : octet pour l'Hector (lève w_ready)
'''   21h IN  : état du lien, b0 = octet de l'Hector en attente (r_ready), b1 = octet pour
'''             l'Hector pas encore pris (w_ready)
'''   30h OUT : b0 = verrou RNMI (INT et NMI du uPD765 n'arrivent au Z80 que s'il est à 1)
'''   31h OUT : b0 = BST (1 : la RAM remplace la ROM en 0000h-3FFFh)
''' </summary>
Public Class Disc2

    Public Shared MemROM() As Byte = New Byte(16383) {}
    Public Shared MemRAM() As Byte = New Byte(65535) {}

    Public Shared Disc2_data_read As Byte
    Public Shared Disc2_data_r_ready As Boolean
    Public Shared Disc2_data_write As Byte
    Public Shared Disc2_data_w_ready As Boolean

    Public Shared Function MemR(adr As Integer) As Integer
        adr = adr And &HFFFF
        If adr < &H4000 And Not BST Then Return MemROM(adr)
        Return MemRAM(adr)
    End Function

    Public Shared Sub MemW(adr As Integer, value As Integer)
        MemRAM(adr And &HFFFF) = value And &HFF
    End Sub

    Public Shared Function inb(port As Integer) As Integer
        Select Case port And &HFF
            Case &H10
                Return Lecture_Status()
            Case &H11
                Return Lecture_Registre()
            Case &H12
                Return Lecture_DMA()
            Case &H20
                Disc2_data_r_ready = False
                Return Disc2_data_read
            Case &H21
                Return If(Disc2_data_r_ready, 1, 0) Or If(Disc2_data_w_ready, 2, 0)
        End Select
        Return &HFF
    End Function

    Public Shared Sub outb(port As Integer, value As Integer)
        Dim Octet As Byte = value And &HFF
        Select Case port And &HFF
            Case &H11
                Ecrit_Registre(Octet)
            Case &H12
                Ecriture_DMA(Octet)
            Case &H20
                Disc2_data_write = Octet
                Disc2_data_w_ready = True
            Case &H30
                Disc2_RNMI = (Octet And 1) = 1
            Case &H31
                BST = (Octet And 1) = 1
        End Select
    End Sub

End Class

''' <summary>
''' Les lignes du Disc 2, lues sans préfixe par MainForm (Run_Disc2, Reset_Disc2) et uPD765.
''' </summary>
Public Module Disc2_Lignes
    Public Disc2_INT As Boolean = False
    Public Disc2_NMI As Boolean = False
    ' Verrou posé par le microcode (port 30h) : sans lui, INT et NMI restent en attente.
    Public Disc2_RNMI As Boolean = False
    Public Wait_Time_NMI As Long = 0
    Public BST As Boolean = False
End Module
