' Runs a five-card draw poker game played against a balance that starts at 100. The load handler
' maps each suit and rank pair to a card image. Button1 then alternates between dealing five cards
' and drawing: after the player discards with Button4 to Button8, it replaces those cards and pays
' the hand. The shared field tour carries the phase between clicks. When it is 1 the next click
' deals; any other value makes it draw and score. Button3 restarts the game once the balance
' reaches zero.
Namespace Jackpot
Public Class Form1
    ''' <summary>
    ''' Card images indexed by suit 1 to 4 and rank 1 to 13, filled at load; element (0, 0) holds
    ''' the card back.
    ''' </summary>
    Dim CARTE(4, 13) ' tableau solution
    ''' <summary>
    ''' True for each card already dealt in the current hand, so no card can appear twice in a hand;
    ''' cleared only when a hand is settled.
    ''' </summary>
    Dim choix(4, 13) ' tableau jeu
    ''' <summary>
    ''' Set to False for a card the player discarded, which makes the next Button1 click replace it;
    ''' set back to True at every new deal.
    ''' </summary>
    Dim choix2(4, 13) ' tableau mémoire
    ''' <summary>
    ''' somme is the balance, mise the bet, gagne the payout of the hand and tour the phase; being
    ''' untyped they are Object and use late-bound arithmetic.
    ''' </summary>
    Dim mise, somme, i, j, tour, nbcartid, gagne, ech ' variables
    ''' <summary>
    ''' coul and cart hold the suit and rank of positions 1 to 5; suite is a sorted copy of the
    ''' ranks used to find straights.
    ''' </summary>
    Dim coul(5), cart(5), suite(5) ' variables aléatoires
    Dim gain As String
    Dim gain1 As String
    Dim gain2 As String
    Dim logiciel As String

    ' blocage des boutons pour la première utilisation
    ' en fait passage des variables à la valeur de départ si c'est la
    ' première fois
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting state: no card dealt yet and every card kept.
        For i = 1 To 4
            For j = 1 To 13
                choix(i, j) = False
                choix2(i, j) = True
            Next
        Next
        ' définition de la carte
        carte(1, 10) = PictureBox7.Image
        carte(1, 11) = PictureBox8.Image
        carte(1, 12) = PictureBox9.Image
        carte(1, 13) = PictureBox10.Image
        carte(1, 1) = PictureBox11.Image
        carte(1, 2) = PictureBox12.Image
        carte(1, 3) = PictureBox13.Image
        carte(1, 4) = PictureBox14.Image
        carte(1, 5) = PictureBox15.Image
        carte(1, 6) = PictureBox16.Image
        carte(1, 7) = PictureBox17.Image
        carte(1, 8) = PictureBox18.Image
        carte(1, 9) = PictureBox19.Image
        carte(2, 10) = PictureBox20.Image
        carte(2, 11) = PictureBox21.Image
        carte(2, 12) = PictureBox22.Image
        carte(2, 13) = PictureBox23.Image
        carte(2, 1) = PictureBox24.Image
        carte(2, 2) = PictureBox25.Image
        carte(2, 3) = PictureBox26.Image
        carte(2, 4) = PictureBox27.Image
        carte(2, 5) = PictureBox28.Image
        carte(2, 6) = PictureBox29.Image
        carte(2, 7) = PictureBox30.Image
        carte(2, 8) = PictureBox31.Image
        carte(2, 9) = PictureBox32.Image
        carte(3, 10) = PictureBox33.Image
        carte(3, 11) = PictureBox34.Image
        carte(3, 12) = PictureBox35.Image
        carte(3, 13) = PictureBox36.Image
        carte(3, 1) = PictureBox37.Image
        carte(3, 2) = PictureBox38.Image
        carte(3, 3) = PictureBox39.Image
        carte(3, 4) = PictureBox40.Image
        carte(3, 5) = PictureBox41.Image
        carte(3, 6) = PictureBox42.Image
        carte(3, 7) = PictureBox43.Image
        carte(3, 8) = PictureBox44.Image
        carte(3, 9) = PictureBox45.Image
        carte(4, 10) = PictureBox46.Image
        carte(4, 11) = PictureBox47.Image
        carte(4, 12) = PictureBox48.Image
        carte(4, 13) = PictureBox49.Image
        carte(4, 1) = PictureBox50.Image
        carte(4, 2) = PictureBox51.Image
        carte(4, 3) = PictureBox52.Image
        carte(4, 4) = PictureBox53.Image
        carte(4, 5) = PictureBox54.Image
        carte(4, 6) = PictureBox55.Image
        carte(4, 7) = PictureBox56.Image
        carte(4, 8) = PictureBox57.Image
        carte(4, 9) = PictureBox58.Image
        'affichage des cartes dos
        carte(0, 0) = PictureBox6.Image
        ' The back image is shown face down until the first deal and again for each discarded
        ' position.
        PictureBox1.Image = carte(0, 0)
        PictureBox2.Image = carte(0, 0)
        PictureBox3.Image = carte(0, 0)
        PictureBox4.Image = carte(0, 0)
        PictureBox5.Image = carte(0, 0)
        'déclaration variables
        Button4.Visible = False
        Button5.Visible = False
        Button6.Visible = False
        Button7.Visible = False
        Button8.Visible = False
        somme = 100
        tour = 1
        Label4.Text = somme
        Button3.Visible = False
        'affichage du jeu phase 1
        Label6.Text = ""
        Label7.Text = ""
        ' Seeds Rnd from the system timer so each run deals differently.
        Randomize()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label7.Text = ""
        ' Deal phase: enables discarding and freezes the bet box, so the draw reads the same bet
        ' again. It also clears the previous hand's card marks and positions.
        If tour = 1 Then
            Button4.Visible = True
            Button5.Visible = True
            Button6.Visible = True
            Button7.Visible = True
            Button8.Visible = True
            TextBox1.ReadOnly = True
            'Annulation du jeu phase 2
            For i = 1 To 4
                For j = 1 To 13
                    choix(i, j) = False
                    choix2(i, j) = True
                Next
            Next
            For i = 1 To 5
                coul(i) = 0
                cart(i) = 0
            Next
            'annulation du jeu phase 2 finie
        Else
            ' Draw phase: hides the discard controls and sets tour to 0. That makes the scoring
            ' block below run, and the increment at the end brings tour back to 1 for the next
            ' deal.
            Button4.Visible = 0
            Button5.Visible = 0
            Button6.Visible = 0
            Button7.Visible = 0
            Button8.Visible = 0
            TextBox1.ReadOnly = 0
            tour = 0
        End If

        ' Tirage des cartes aléatoire , attribution variables CART,COUL
        mise = Val(TextBox1.Text)
        If mise > somme Or mise < 0 Then
            MsgBox("Mise impossible: le jeu continue avec une mise à 0")
            mise = 0
            TextBox1.Text = "0"
        End If
        For i = 1 To 5 'VERIFIE S'il n'a pas déjà été affecter depuis le début
            ' Only positions whose card was flagged in choix2 get a new card; kept cards stay.
            ' Because choix still marks every card dealt this hand, a replacement can be neither a
            ' kept card nor one just thrown away.
            If choix2(coul(i), cart(i)) = False Then
                Do
                    ' Int(Rnd() * 4) + 1 yields a suit from 1 to 4 and Int(Rnd() * 13) + 1 a rank
                    ' from 1 to 13.
                    coul(i) = Int(Rnd() * 4) + 1
                    cart(i) = Int(Rnd() * 13) + 1
                Loop Until choix(coul(i), cart(i)) = False 'vérifie drois de place sur une autre carte
                choix(coul(i), cart(i)) = True
            End If
        Next

        'affichage des images
        PictureBox1.Image = CARTE(coul(1), cart(1))
        PictureBox2.Image = CARTE(coul(2), cart(2))
        PictureBox3.Image = CARTE(coul(3), cart(3))
        PictureBox4.Image = CARTE(coul(4), cart(4))
        PictureBox5.Image = CARTE(coul(5), cart(5))

        ' Verification des gains
        ' d'abbord retour si tour = 1
        If tour <> 1 Then
            ' 1 verif paire à partir du 10
            'First met à zero
            nbcartid = 0
            gain = ""
            ' Counts every rank in the hand. The first rank seen twice sets Paire at 1x the bet
            ' and a second one sets Deux Paires at 2x; ranks 3,3,8,8,12 give Deux Paires.
            For i = 1 To 13
                For j = 1 To 5
                    If cart(j) = i Then nbcartid = nbcartid + 1
                Next
                If nbcartid = 2 Then
                    If gain = "Paire" Then
                        gain = "Deux Paires"
                        gagne = 2 * mise
                    Else
                        gain = "Paire"
                        gagne = 1 * mise
                    End If
                End If
                nbcartid = 0
            Next
            'efface si la paire trouver ou que tour = 1
            If gain = "Paire" Then
                For i = 1 To 13
                    For j = 1 To 5
                        If cart(j) = i Then nbcartid = nbcartid + 1
                    Next
                    If nbcartid = 2 And i < 10 And i <> 1 Then
                        gain = ""
                        gagne = 0
                    End If
                    nbcartid = 0
                Next
            End If
            ' fin verif paire
            ' verif du brelan a partir de for haa tour <>1 faire
            ' first met à zero
            nbcartid = 0
            gain1 = ""
            gain2 = ""
            ' gain1 records three of a kind and gain2 a separate pair. Together they give Full at
            ' 6x, otherwise Brelan at 3x, replacing any pair result above.
            For i = 1 To 13
                For j = 1 To 5
                    If cart(j) = i Then nbcartid = nbcartid + 1
                Next
                If nbcartid = 3 Then gain1 = "Brelan"
                If nbcartid = 2 And nbcartid <> 3 Then gain2 = "Paire"
                nbcartid = 0
            Next
            If gain1 = "Brelan" Then
                If gain2 = "Paire" Then
                    gain = "Full"
                    gagne = 6 * mise
                Else
                    gain = gain1
                    gagne = 3 * mise
                End If
            End If
            ' verif Carré
            'first met à zero
            nbcartid = 0
            ' Four cards of one rank override every earlier result with 10x.
            For i = 1 To 13
                For j = 1 To 5
                    If cart(j) = i Then nbcartid = nbcartid + 1
                Next
                If nbcartid = 4 Then
                    gain = "Carré"
                    gagne = 10 * mise
                End If
                nbcartid = 0
            Next
            'verif Nuancier
            If coul(1) = coul(2) And coul(1) = coul(3) And coul(1) = coul(4) And coul(1) = coul(5) Then
                gain = "Couleur"
                gagne = 8 * mise
            End If
            ' verif suite
            ' chercher premiere carte
            For i = 1 To 5
                suite(i) = cart(i)
            Next
            ' Exchange sort into ascending order; ranks 12,1,11,13,10 become 1,10,11,12,13.
            For i = 1 To 4
                For j = i + 1 To 5
                    If suite(j) < suite(i) Then
                        ech = suite(i)
                        suite(i) = suite(j)
                        suite(j) = ech
                    End If
                Next
            Next i
            ' Five consecutive ranks, e.g. 4,5,6,7,8.
            If suite(5) = suite(4) + 1 And suite(4) = suite(3) + 1 And suite(3) = suite(2) + 1 And suite(2) = suite(1) + 1 Then
                gain1 = "Quinte"
                gagne = 5 * mise
            End If
            ' Catches the run where rank 1 sits above 13. After sorting, 1,10,11,12,13 has its
            ' last four ranks consecutive and its first equal to 13 - 12.
            If suite(5) = suite(4) + 1 And suite(4) = suite(3) + 1 And suite(3) = suite(2) + 1 And suite(1) = suite(5) - 12 Then
                gain1 = "Quinte Royale"
                gagne = 5 * mise
            End If
            ' A straight that is also a flush pays 200x; otherwise the straight keeps its 5x.
            If gain1 = "Quinte" Then
                If gain = "Couleur" Then
                    gain = "Quinte Flush"
                    gagne = 200 * mise
                Else
                    gain = "Quinte"
                End If
            End If
            ' The run ending on 1 that is also a flush pays 1000x.
            If gain1 = "Quinte Royale" Then
                If gain = "Couleur" Then
                    gain = "Quinte Flush Royale"
                    gagne = 1000 * mise
                Else
                    gain = "Quinte Royale"
                End If
            End If
            'fin de la vérification des gains
            'le résultat de la partie
            Label7.Text = gain
            ' Settles the hand: with a balance of 100, a bet of 10 and Deux Paires, the balance
            ' becomes 100 - 10 + 20 = 110, while a hand with no combination just loses the bet.
            ' gagne is reset so the next hand starts from 0.
            somme = somme - mise + gagne
            gagne = 0
            'end if de la sousroutine 1 tour autre que 1

        End If
        Label4.Text = somme
        ' At zero or below, the deal button is hidden and only Button3 can continue.
        If somme <= 0 Then
            Label6.Text = "Vous ne pouvez plus jouer"
            Button1.Visible = 0
            Button3.Visible = 1
        End If
        ' tour goes from 1 to 2 after a deal and from 0 to 1 after a draw. On returning to 1 the
        ' hand's dealt-card marks are cleared for the next deal.
        tour = tour + 1
        If tour = 1 Then
            Button4.Visible = 0
            Button5.Visible = 0
            Button6.Visible = 0
            Button7.Visible = 0
            Button8.Visible = 0
            ' Vidage Variables
            For i = 1 To 4
                For j = 1 To 13
                    choix(i, j) = False
                Next
            Next
            For i = 1 To 5
                suite(i) = 0
            Next
            'Fin vidage
        End If
        gain = ""
    End Sub

    ''' <summary>
    ''' End stops the whole application at once.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
        ' end finit le logiciel
    End Sub

    ''' <summary>
    ''' Restores the starting balance and the deal phase; the card marks are reset by the next deal
    ''' itself.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        somme = 100
        tour = 1
        Label4.Text = somme
        PictureBox1.Image = carte(0, 0)
        PictureBox2.Image = carte(0, 0)
        PictureBox3.Image = carte(0, 0)
        PictureBox4.Image = carte(0, 0)
        PictureBox5.Image = carte(0, 0)
        Label6.Text = ""
        Button1.Visible = 1
        Button3.Visible = 0
    End Sub

    'Jeter la carte 1
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Turns position 1 face down and flags its card for replacement on the next Button1 click.
        ' tour = 2 keeps that click in the draw phase, and Button5 to Button8 do the same for
        ' positions 2 to 5.
        PictureBox1.Image = carte(0, 0)
        choix2(coul(1), cart(1)) = False
        tour = 2
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        PictureBox2.Image = carte(0, 0)
        choix2(coul(2), cart(2)) = False
        tour = 2
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        PictureBox3.Image = carte(0, 0)
        choix2(coul(3), cart(3)) = False
        tour = 2
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        PictureBox4.Image = carte(0, 0)
        choix2(coul(4), cart(4)) = False
        tour = 2
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        PictureBox5.Image = carte(0, 0)
        choix2(coul(5), cart(5)) = False
        tour = 2
    End Sub

    ''' <summary>
    ''' Shows an information message box.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Ouverture de la fenetre d'information
        MsgBox("(c) Pierre Durand 2006 http://jeux.example")
    End Sub

    ' Affichage Règles du jeu
    Private Sub RèglesDuJeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RèglesDuJeuToolStripMenuItem.Click
        ' Chr(13) breaks the rules text into one line per hand.
        MsgBox("Règles du jeu:" & Chr(13) & "1 paire de 10 au moins = 1 x la mise" & Chr(13) & "2 paires = 2 x la mise" & Chr(13) & "Brelan = 3 x la mise" & Chr(13) & "Quinte (suite) = 5 x la mise" & Chr(13) & "Couleur = 8 x la mise" & Chr(13) & "Full (Brelan + Paire) = 11 x la mise" & Chr(13) & "Carré = 50 x la mise" & Chr(13) & "Quinte flush (quinte + couleur) = 200 x la mise" & Chr(13) & "Quinte flush Royale = 1000 x la mise")
    End Sub
End Class
End Namespace
