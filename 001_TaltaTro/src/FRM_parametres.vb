Public Class FRM_parametres
    'ecran d'affichage des parametres

    Private Sub FRM_parametres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'affichage des informations

        '-------------------------------
        'preparation de l'affichage

        'on rajoute une colonne avec la largeur du grid
        Me.GRD_parametres.Columns.Add("Parametres", Me.GRD_parametres.Width, HorizontalAlignment.Left)

        '--------------------------------
        'gestion des pesees des meres
        If Thinit.SAISIE_POIDS_LAPINE_SAILLIE = True Or Thinit.SAISIE_POIDS_LAPINE_MB = True Or Thinit.SAISIE_POIDS_LAPINE_SEVRAGE = True Then
            'ya des pesees
            Me.GRD_parametres.Items.Add(New ListViewItem("Pesees des meres"))
            'avec une unite de poids?
            If Thinit.PESEE_EN_KG = True Then
                ' The weight unit is also listed on its own just before the exit types, whatever
                ' the weighing flags. When mother weighing is on, the unit therefore appears
                ' twice.
                Me.GRD_parametres.Items.Add(New ListViewItem("Pesee en kg"))
            Else
                Me.GRD_parametres.Items.Add(New ListViewItem("Pesee en gr"))
            End If
            'a quels differents moments?
            If Thinit.SAISIE_POIDS_LAPINE_SAILLIE = True Then
                'on saisi les saillies
                Me.GRD_parametres.Items.Add(New ListViewItem("   Saillie"))
            End If
            ' These rows are only reached when at least one mother weighing flag is set. The
            ' header above is then never left empty.
            If Thinit.SAISIE_POIDS_LAPINE_MB = True Then
                'on saisi les mise bas
                Me.GRD_parametres.Items.Add(New ListViewItem("   Mise-bas"))
            End If
            If Thinit.SAISIE_POIDS_LAPINE_SEVRAGE = True Then
                'on saisi les sevrages
                Me.GRD_parametres.Items.Add(New ListViewItem("   Sevrage"))
            End If
        Else
            'pas de peseee des meres
            Me.GRD_parametres.Items.Add(New ListViewItem("Pas de pesees des meres"))
        End If

        '------------------------------------
        'gestion des pesees des petits
        If Thinit.SAISIE_POIDS_PORTEE_1J = True Or Thinit.SAISIE_POIDS_PORTEE_SEVRAGE = True Then
            'ya des pesees
            Me.GRD_parametres.Items.Add(New ListViewItem("Pesees des petits"))
            'a quels differents moments
            If Thinit.SAISIE_POIDS_PORTEE_1J = True Then
                'on saisi la portee a 1 jour
                Me.GRD_parametres.Items.Add(New ListViewItem("   1 jour (adoption)"))
            End If
            ' As for the mothers, this block runs only when at least one litter weighing flag is
            ' set.
            If Thinit.SAISIE_POIDS_PORTEE_SEVRAGE = True Then
                'on saisi la portee au sevrage
                Me.GRD_parametres.Items.Add(New ListViewItem("   Sevrage"))
            End If
        Else
            'pas de pesees de petits
            Me.GRD_parametres.Items.Add(New ListViewItem("Pas de pesees des petits"))
        End If

        '-----------------------------------
        'gestion des types de sortie
        If Thinit.PESEE_EN_KG = True Then
            'on utilise des kg
            Me.GRD_parametres.Items.Add(New ListViewItem("Pesee en kg"))
        Else
            'on utilise des gr
            Me.GRD_parametres.Items.Add(New ListViewItem("Pesee en gr"))
        End If
        ' The "Types de sortie" header is always added. If none of GESTION_MORT, GESTION_REFORME
        ' or GESTION_ELIMINATION is set, it shows with no rows under it.
        Me.GRD_parametres.Items.Add(New ListViewItem("Types de sortie"))
        If Thinit.GESTION_MORT = True Then
            'on gere les morts
            Me.GRD_parametres.Items.Add(New ListViewItem("   Mort"))
        End If
        If Thinit.GESTION_REFORME = True Then
            'on gere les reformes
            Me.GRD_parametres.Items.Add(New ListViewItem("   Reforme"))
        End If
        If Thinit.GESTION_ELIMINATION = True Then
            'on gere les elimines
            Me.GRD_parametres.Items.Add(New ListViewItem("   Elimination"))
        End If

        '----------------------------------
        'gestion des changements de cages
        Me.GRD_parametres.Items.Add(New ListViewItem("Changement de cages"))
        ' 0 means the new cages are entered in the order of the old ones. Any other value means
        ' the does are entered in the order of the new cages.
        If Thinit.MODE_SAISIE_CHANGEMENT_CAGE = 0 Then
            ' il faut saisi les nouvelles cages dans l'ordre des anciennes
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisie les nouvelles cages"))
            ' The wording continues on a second, further indented row of the single column.
            Me.GRD_parametres.Items.Add(New ListViewItem("     dans l'ordre des anciennes"))
        Else
            'il faut saisier les nouvelles cages dans l'ordre des nouvelels lapines
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisir les lapines dans l'ordre"))
            ' This is the second half of the phrase on the row above.
            Me.GRD_parametres.Items.Add(New ListViewItem("     des nouvelles cages"))
        End If
        ' Each enabled moment adds its own "Saisie des changements de cages" header. With several
        ' flags set, that header repeats once per moment.
        If Thinit.SAISIE_CHANGEMENT_CAGE_PALPATION = True Then
            'il faut saisir les changements lors de la palpation
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisie des changements de cages"))
            ' Only the exact value "LAPINS" counts as rabbits. Any other ESPECE value, including
            ' an empty one, is shown as sows with the confirmation wording.
            If Thinit.ESPECE = "LAPINS" Then
                'lapins
                Me.GRD_parametres.Items.Add(New ListViewItem("      a la palpation"))
            Else
                'truies
                Me.GRD_parametres.Items.Add(New ListViewItem("      a la confirmation"))
            End If
        End If
        If Thinit.SAISIE_CHANGEMENT_CAGE_MB = True Then
            'il faut saisi les changements lors de la mise bas
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisie des changements de cages"))
            Me.GRD_parametres.Items.Add(New ListViewItem("      a la mise bas"))
        End If
        If Thinit.SAISIE_CHANGEMENT_CAGE_SEVRAGE = True Then
            'il faut saisir les changement lors du sevrage
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisie des changements de cages"))
            Me.GRD_parametres.Items.Add(New ListViewItem("      au sevrage"))
        End If

        '-------------------------------------
        'gestion de la reproduction
        Me.GRD_parametres.Items.Add(New ListViewItem("Reproduction"))
        ' The male takes precedence over the sachet. If both flags are set, only the male row is
        ' shown.
        If Thinit.INDIQUER_MALE_SAILLIE = True Then
            'il faut indiquer le male
            Me.GRD_parametres.Items.Add(New ListViewItem("   Indiquer le male de la saillie"))
        ElseIf Thinit.INDIQUER_SACHET_SAILLIE = True Then
            'il faut indiquer le sachet de saillie
            Me.GRD_parametres.Items.Add(New ListViewItem("   Indiquer le sachet de la saillie"))
        Else
            'il ne faut pas saisir le male ni le sachet mais seulement indiquer les saillies
            Me.GRD_parametres.Items.Add(New ListViewItem("   Indiquer seulement les saillies"))
        End If

        '---------------------------------------
        'gestion des palpartions
        Me.GRD_parametres.Items.Add(New ListViewItem("Palpation"))
        If Thinit.GESTION_PALPATION = True Then
            'il faut indiquer la raison de la non gestation si on a des cause
            Me.GRD_parametres.Items.Add(New ListViewItem("   Indiquer la cause si negatif"))
        Else
            'il ne faut rien?
            Me.GRD_parametres.Items.Add(New ListViewItem("   Ne pas indiquer le cause"))
        End If

        '----------------------------------------
        'gestion des mise bas
        Me.GRD_parametres.Items.Add(New ListViewItem("Mise-bas"))
        ' When both INDIQUER_SACHET_SAILLIE and INDIQUER_MALE_SAILLIE are set, the sachet wins
        ' here. This is the reverse of the breeding section, where the male wins.
        If Thinit.VISUALISER_MALE_MB = True Then
            'on doit visualier le male ou le sachet
            If Thinit.INDIQUER_SACHET_SAILLIE = True Then
                'c'est le sachet a visualiser
                Me.GRD_parametres.Items.Add(New ListViewItem("   Visualiser le sachet"))
            Else
                'c'est le male a visualiser
                Me.GRD_parametres.Items.Add(New ListViewItem("   Visualiser le male"))
            End If
        End If
        ' Only 1 and 2 have their own wording. Any other value, including 0, falls to the
        ' eliminated/removed/adopted mode.
        If Thinit.MODE_SAISIE_MB = 1 Then
            'il faut saisir les petits a elever
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisir les petits a elever"))
        ElseIf Thinit.MODE_SAISIE_MB = 2 Then
            'il faut saisir les petits elimines et a elever
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisir les elimines et a elever"))
        Else
            'il faut saisir les petits elimines, enleves et adoptes
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisir les elimines/enleves/adoptes"))
        End If

        '---------------------------------------
        'gestion du suivi de portee
        Me.GRD_parametres.Items.Add(New ListViewItem("Suivi de portee"))
        ' 0 means no litter follow-up and 1 means remaining-to-wean. Any other value shows the
        ' detailed dead/eliminated/adopted follow-up.
        If Thinit.MODE_SUIVI_PORTEE = 0 Then
            'il n'y pas de suivi de portee
            Me.GRD_parametres.Items.Add(New ListViewItem("   Pas de suivi de portee"))
        ElseIf Thinit.MODE_SUIVI_PORTEE = 1 Then
            'on donne le nombre de petits a sevrers chaque jour
            Me.GRD_parametres.Items.Add(New ListViewItem("   Suivi des restants a sevrer"))
        Else
            'on donne le nombre de petits eleves, et morts/elimines/adoptes/enleves
            Me.GRD_parametres.Items.Add(New ListViewItem("   Suivi des morts/elimines/adoptes"))
        End If

        '--------------------------------------
        'gestion des sevrages
        Me.GRD_parametres.Items.Add(New ListViewItem("Sevrage"))
        If Thinit.SUIVI_ELIMINES_SEVRAGE = True Then
            'les eleimines sont elimines a la mise-bas
            Me.GRD_parametres.Items.Add(New ListViewItem("   Suivi elimines apres sevrage"))
        Else
            'les elimines sont elimines au sevrage
            Me.GRD_parametres.Items.Add(New ListViewItem("   Pas de suivi apres sevrage"))
        End If

        '--------------------------------------
        'gestion des observations
        Me.GRD_parametres.Items.Add(New ListViewItem("Observations"))
        ' There is no row when incidents are off, so only the observations line below speaks for
        ' this section.
        If Thinit.GESTION_INCIDENTS = True Then
            'il faut gerer les incidents
            Me.GRD_parametres.Items.Add(New ListViewItem("   Gestion des incidents"))
        End If
        If Thinit.SAISIE_OBSERVATIONS = True Then
            'il faut saisi des observations
            Me.GRD_parametres.Items.Add(New ListViewItem("   Saisir des observations"))
        Else
            'il ne faut pas saisir des observations
            Me.GRD_parametres.Items.Add(New ListViewItem("   Ne pas saisir d'observations"))
        End If

        '-----------------------------------------
        'gestion des codes barres
        Me.GRD_parametres.Items.Add(New ListViewItem("Codes barres"))
        If Thinit.UTILISATION_CODES_BARRES Then
            'on utilise des codes barres
            Me.GRD_parametres.Items.Add(New ListViewItem("   Utilisation des codes barres"))
        Else
            'on utilise des numeros
            Me.GRD_parametres.Items.Add(New ListViewItem("   Pas d'utilisation des codes barres"))
        End If

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The form does not set KeyPreview, so only the control with focus gets key events. Handling
    ''' all three keeps F2 and Escape working whichever has focus.
    ''' </summary>
    Private Sub FRM_parametres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, GRD_parametres.KeyDown, _
        BUT_quitter.KeyDown
        '-------------------------------------------
        'raccourci du formulaire

        Select Case e.KeyCode
            ' ShowDialog is modal, so this screen waits behind the calculator until it is closed.
            Case Keys.F2
                'affichage de la calculatrice
                Calc.ShowDialog()
            ' Escape closes the form the same way as the quit button.
            Case Keys.Escape
                'on ferme le formulaire
                Me.Close()
        End Select
    End Sub

    Private Sub BUT_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUT_quitter.Click
        '--------------------------------------------------------
        'click sur le bouton de fermeture

        Me.Close()
    End Sub
End Class
