' Holds the program's shared state: a set of column indices and module-level variables read and
' written by the forms. These cover the species, device, option flags, band and building lists
' with their counts, date and record arrays, and the serial settings for scales and tag readers.
' For example, the band deletion form reads NBR_BANDES, NO_BANDE, ESPECE and OS_PPC and writes
' RANG_BANDE_ACTIVE and NO_BANDE_ACTIVE. Arrays declared with empty parentheses are Nothing until
' a ReDim gives them a size, so they must be sized before any code indexes them.
#Region " Fonctions d'initialisation "
''' <summary>
''' The members run from 0 to 5 with no gaps, so each one can be used directly as a zero-based
''' column index.
''' </summary>
Public Enum Liste_cols
    ColPosition = 0
    ColNumPetit
    ColSexe
    ColEtat
    ColPuce
    ColPoids
End Enum

Module Thinit
    Public UTILISATION_CODES_BARRES As Boolean
    ''' <summary>
    ''' One As clause covers both names, so both are String. OS_PPC is compared with "CE" and ESPECE
    ''' with "PORCS" in the band deletion form.
    ''' </summary>
    Public OS_PPC, ESPECE As String
    Public REP_PSION As String
    Public RIEN As Boolean
    Public RAFRAICHIR_MENU, UNE_SEULE_SAISIE As Boolean
    Public NB_TERM As Short
    Public OPERATEUR As String
    Public CODE_OPERATEUR, FichActif As Short
    ''' <summary>
    ''' Convertit_nombre swaps "." and "," to match this value and handles only those two
    ''' separators.
    ''' </summary>
    Public SEP_DECIMAL As String
    Public DEPUIS_FICHE As Boolean
    ''' <summary>
    ''' Both names are Short arrays. NO_BANDE is read from index 1 to NBR_BANDES, so element 0 is
    ''' not used by the band list.
    ''' </summary>
    Public NO_BANDE(), IDENTIFICATION_PORTEE() As Short
    Public TYPE_SORTIE As Short
    ''' <summary>
    ''' A 1-based rank into NO_BANDE, taken as the combo index plus one.
    ''' </summary>
    Public RANG_BANDE_ACTIVE As Short
    ''' <summary>
    ''' A three-character form of the band number, for example "007" for band 7.
    ''' </summary>
    Public NO_BANDE_ACTIVE As String
    Public NO_BATIMENT_ACTIF As Short

#Region "Parametrages temporaires"
    Public NBR_BANDES As Short
    Public NBR_BATIMENTS, NBR_SALLES As Short
    Public NO_BATIMENT() As Short
    Public NO_SALLE_UNIQUE As Short
    Public CALCULE_RANG_IA As Boolean
    Public TOPERATEUR() As String
    Public TCODE_OPERATEUR() As Short
    Public NB_OPERATEURS As Short
#End Region
#Region "Bandes stocks"
    Public NB_BANDES_STOCKS As Integer
    Public NO_BANDE_STOCK() As Short
#End Region
#Region "Dates"
    Public DATE_ACTIVE As Date
    ''' <summary>
    ''' All five are Date arrays with no size, so they are Nothing until a ReDim.
    ''' </summary>
    Public DATE_DEBUT(), DATE_SAILLIE(), DATE_PALPATION(), DATE_MISE_BAS(), DATE_SEVRAGE() As Date
#End Region

    Public GESTION_REFORME, GESTION_MORT, GESTION_ELIMINATION, GESTION_PALPATION, GESTION_INCIDENTS As Boolean
    Public CENTRE_INSEMINATION, GESTION_FAMILLES, INDIQUER_MALE_SAILLIE As Boolean
    Public PLANNING_ACCOUPLEMENT, CREATION_AUTOMATIQUE_MALE, INDIQUER_SACHET_SAILLIE As Boolean
    Public INDIQUER_CONCENTRATION_SPZ, NOYAU_GP As Boolean
    Public MODE_SAISIE_MB As Short
    Public DATE_MB_VARIABLE, DATE_SEVRAGE_VARIABLE As Boolean
    ''' <summary>
    ''' Each name has its own As clause here, so one is Boolean and the other is Short.
    ''' </summary>
    Public SUIVI_PORTEE As Boolean, MODE_SUIVI_PORTEE As Short
    Public VISUALISER_MALE_MB As Boolean
    Public SAISIE_OBSERVATIONS As Boolean
    Public ESSAIS_INDIVIDUALISABLES, PETITS_IDENTIFIES_AU_SEVRAGE As Boolean
    Public ADOPTES_REINTEGRES_SOUS_LA_MERE As Boolean

#Region "Saisie poids"
    Public SAISIE_POIDS_LAPINE_INTRO, SAISIE_POIDS_LAPINE_SAILLIE, SAISIE_POIDS_LAPINE_MB As Boolean
    Public SAISIE_POIDS_PORTEE_1J, SAISIE_POIDS_LAPINE_21J, SAISIE_POIDS_PORTEE_21J As Boolean
    Public SAISIE_POIDS_LAPINE_SEVRAGE, SAISIE_POIDS_PORTEE_SEVRAGE, SAISIE_POIDS_PETIT_MB As Boolean
    Public SAISIE_POIDS_PETIT_SEVRAGE, PESEE_EN_KG As Boolean
    Public RECUP_AUTO As Boolean
    Public MAXPOIDS As Short
#End Region

#Region "Cages et mouvements"
    Public SUIVI_ELIMINES_SEVRAGE, SUIVI_MORTALITES_CAGE As Boolean
    Public SAISIE_CHANGEMENT_CAGE_MB, SAISIE_CHANGEMENT_CAGE_PALPATION, SAISIE_CHANGEMENT_CAGE_SEVRAGE As Boolean
    Public ALLERA_LAPINE As Boolean
    ''' <summary>
    ''' In VB (25) is the upper bound, giving 26 elements numbered 0 to 25. The bound applies only
    ''' to NB_A_ELEVER; NB_A_ELEVER_PROPOSE is a plain Short.
    ''' </summary>
    Public NB_A_ELEVER(25), NB_A_ELEVER_PROPOSE As Short
#End Region

#Region "Engraissement"
    Public SUIVI_ENGRAISSEMENT, ENGRAISSEMENT_PAR_PARC As Boolean
    Public RELEVE_COMPTEUR_EAU, RELEVE_TEMPERATURE As Boolean
    Public SORTIE_AUTOMATIQUE_MORT As Boolean

#End Region
    Public SORTIE_AUTOMATIQUE_REFORME, SORTIE_AUTOMATIQUE_ELIMINE As Boolean
    Public SUIVI_REPRODUCTEURS As Boolean, SAISIE_VENDUS1J_BANDE As Boolean
    Public SUIVI_SOINS As Boolean, SUIVI_ESSAIS As Boolean
    ''' <summary>
    ''' As New creates the collection when the module starts, so unlike the array fields it is never
    ''' Nothing. A VB Collection is indexed from 1.
    ''' </summary>
    Public TCHANGE_CAGE As New Collection
    ''' <summary>
    ''' The array has 3 by 2 Long elements, indexed 0 to 2 and 0 to 1.
    ''' </summary>
    Public TNO_LAPINE(2, 1) As Long
    Public MODE_SUIVI_MORTALITE As Short
    Public IDENTIFICATION_PUCE, POSE_PUCE_MB As Boolean
    Public MODE_SAISIE_CHANGEMENT_CAGE As Short

    Public DUREE_PALPATION, DUREE_GESTATION, DUREE_LACTATION As Short
    Public TSAILLIE() As TypSaillie
    Public TMORTCAGE() As TypMortCage
    Public TINCIDENT() As TypIncident
    Public TRENUM() As TypRenum
    Public TSORTIE(), TSORTIEP() As TypSortie
    Public TENTREE() As TypEntree
    Public TSEVRAGE() As TypSevrage
    Public TPALPATION() As TypPalpation
    Public TMISEBAS() As TypMise_bas
    Public TMESURE() As TypMesure
    Public TPORTEE() As Long
    ''' <summary>
    ''' Unlike the other T arrays, this one starts with a single element at index 0.
    ''' </summary>
    Public TADOPTION(0) As TypAdoption
    Public TPESEEINT() As TypPeseeInt
    Public TSTOCK() As TypStock
    Public TIDENT() As TypPorteeDetail2
    Public TMORT() As TypMort
    Public TPESEEENG() As TypPeseeEng
    Public TPESEEPRECH() As TypPeseePrecheptel
    Public TPESEEV() As TypPeseeInt

    ''' <summary>
    ''' Declared As Object, so any use of it is late-bound.
    ''' </summary>
    Public NB_LAPINES As Object
    Public NB_FICHES_ID, NB_FICHES_PO As Short
    Public OPTIONS_RECUES As Boolean
    Public PROVENANCE As String
    Public MAX, MAXp As Short
    Public MAX_INC, MAX_RE, MAX_CA, MAX_EN As Short
    Public MAX_SO, MAX_SOp As Short
    Public MAX_MJ, MAX_Puces As Short
    Public MAX_ID, MAX_P, MAX_PV As Short

    Public Travail As String
    ''' <summary>
    ''' Each count is a Short and each list is an Integer array, so every list needs a ReDim before
    ''' it is filled.
    ''' </summary>
    Public NB_SALLES_BANDE As Short, NO_SALLE_BANDE() As Integer
    Public NB_BATIMENTS_BANDE As Short, NO_BATIMENT_BANDE() As Integer

#Region "DEFINITION DE LA STRUCTURE D UNE LIGNE DANS UN FICHIER HISTORIQUE"

    Public iPage As Short
#End Region

#Region "REPERTOIRES DE RECHERCHE DES FICHIERS ACCESS"
    Public REP() As String, NB_REP As Short
    Public LONGUEUR_CODE_PETIT, LONGUEUR_CODE_BANDE As Integer
    Public CODE_NUMERIQUE As Boolean
    Public NB_FAMILLES As Short, LST_FAMILLE() As String, LST_CODE_FAMILLE() As Integer
    Public NB_CAUSES_INCIDENT As Short, LST_INCID() As String
    Public LST_CODE_INCID() As Integer, NB_PLANS As Short, LST_PLAN() As String
#End Region

#Region "Informations concernant balances et liseuses"
    ''' <summary>
    ''' Each count is declared beside its array. TBALANCE and TLECTEUR have no size until a ReDim.
    ''' </summary>
    Public NB_BALANCES As Integer, TBALANCE() As TypBalance
    Public NB_LECTEURS As Integer, TLECTEUR() As TypLecteur, IDX_ident() As TypIdx
    Public IDX_portee() As TypIdx, NB_NES_VIFS As Short, NB_ELIMINES As Short
    Public NB_MORTS1J As Short, NB_ECRASES As Short, MODIF_PORTEE As Boolean

#Region "Variables indispensables pour tests presence + portee"
    Public Ident_portee As Short
    Public POIDS_RECU As Integer
    Public QUEL_POIDS As Integer
#End Region

    ''' <summary>
    ''' The scale's serial port settings (speed, data bits, parity, stop bits, model and two message
    ''' lengths) are held as separate values, not as one structure.
    ''' </summary>
    Public VITESSE_BALANCE As Long
    Public NB_BITS_BALANCE As Integer
    Public PARITE_BALANCE As String
    Public NB_STOPS_BALANCE As Integer
    Public MODELE_BALANCE As String
    Public LONGUEUR_MESSAGE_BALANCE As Integer
    Public LONGUEUR_MESSAGE_BALANCE_INSTABLE As Integer
    Public PORT_PSION As String
    Public PORTEE_MAX As Short
    Public LISTE_BALANCE() As String
    Public LISTE_LECTEUR() As String
    Public MODELE_LECTEUR As String
    Public LONGUEUR_MESSAGE_LECTEUR As Integer
    ''' <summary>
    ''' The reader's serial settings follow the same pattern as the scale's, but it has only one
    ''' message length.
    ''' </summary>
    Public VITESSE_LECTEUR As Integer
    Public NB_BITS_LECTEUR As Integer
    Public PARITE_LECTEUR As String
    Public NB_STOPS_LECTEUR As Integer
    Public PORT_LECTEUR As String
    Public TRAVAIL_PUCE As String
#End Region

End Module
#End Region
