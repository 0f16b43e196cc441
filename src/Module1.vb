' Holds the whole state of the slope-stability program in public module arrays, along with the
' routines that start the program and edit that state. Soils, strata polylines, water table,
' loads, stabilisation-work types, their placed instances, failure-surface grids and per-method
' safety factors are each kept as parallel arrays indexed alike, plus a count field. Main builds
' the program-data object and runs the main form, and GeneraDatiEsempio fills the arrays with
' defaults or with a demo slope. The Aggiungi, Elimina and Cancella routines insert or remove an
' entry by shifting every parallel array of its family and adjusting the count, so a new field
' added to a family must also be added to each of them. The list builders read the safety-factor
' arrays, then colour, sort and filter surfaces for the diagrams.
Imports OmniaIS


Public Module Module1

    ''' <summary>
    ''' Stored in gp_norma; GeneraDatiEsempio selects ntc08 as the default code.
    ''' </summary>
    Public Enum Norma As Integer
        nessuna = 0 ' Senza norma di riferimento.
        dm88 = 1 ' D.M. 11/03/1988 (Circ. Min.LL.PP. 24 Sett. 1988 N. 30483).
        ec7 = 2 ' ENV 1997-1 Eurocodice 7 (Normativa Europea).
        ntc08 = 3 ' N.T.C. D.M. 14 Gennaio 2008 (G.U. 04-02-08, n. 29).
    End Enum

    Public Enum ApprocciEC7 As Integer
        ''' <summary>
        ''' Stored in gp_appro; the defaults pick approccio1 together with gp_combi = 1.
        ''' </summary>
        approccio1 = 0
        approccio2 = 1
        approccio3 = 2
    End Enum

    ''' <summary>
    ''' Selects the coefficient table in GeneraCoefficientiNTC08: appr1comb2 and apprApplic load
    ''' fixed values, while apprUtente matches neither branch there, so the ntc_ coefficients keep
    ''' whatever they already hold.
    ''' </summary>
    Public Enum ApprocciNTC As Integer
        appr1comb2 = 0
        apprApplic = 1
        apprUtente = 2
    End Enum

    Public Enum GradoSism As Integer
        ''' <summary>
        ''' Stored in gp_s; the defaults pick s6 with gp_sisisma True, gp_sisma_vert False and
        ''' gp_sisma_bass True.
        ''' </summary>
        s6 = 0
        s9 = 1
        s12 = 2
    End Enum

    Public Enum Zone As Integer
        ''' <summary>
        ''' Stored in gp_zonsis, which GeneraDatiEsempio sets to zona1.
        ''' </summary>
        zona1 = 0
        zona2 = 1
        zona3 = 2
        zona4 = 3
    End Enum

    ' STRUTTURE ----------------------------------------------------------------------
    Public Enum Classi As Integer
        ''' <summary>
        ''' The members carry no explicit values, so they number 0 for classeA through 4 for
        ''' classeE.
        ''' </summary>
        classeA ' si intende una classe di conseguenze contenute
        classeB ' si intende una classe di conseguenze modeste
        classeC ' si intende una classe di conseguenze significative
        classeD ' si intende una classe di conseguenze importanti
        classeE ' si intende una classe di conseguenze molto importanti
    End Enum
    ' FINE STRUTTURE ------------------------------------------------------------------

    Public Enum InserimStrati As Integer
        ''' <summary>
        ''' One input-mode enum serves the strata (gp_profil), the water table (gp_insfalda), the
        ''' verification segment (gp_segmen) and the generic-surface points (gp_insnpu).
        ''' GeneraDatiEsempio sets the ones it touches to inscoord.
        ''' </summary>
        impcoord = 0
        impdiseg = 1
        disegno = 2
        inscoord = 3
    End Enum

    ''' <summary>
    ''' Created in Main before any form exists. GeneraDatiEsempio reads and writes its
    ''' DatiModificati, NomeFile and DemoAttiva members, and Main reads TitoloProg for error boxes,
    ''' so none of these routines may run before Main assigns it.
    ''' </summary>
    Friend g_dp As EstDatiProgramma

    '--------------------- definizione parametri generali ---------------------
    Public gp_nomimp As String ' *
    Public gp_nomcom As String ' *
    Public gp_proget As String ' *
    Public gp_nompro As String ' *
    Public gp_dirett As String ' **
    Public gp_luoges As String ' **
    Public gp_posizi As String ' **
    Public gp_filogo As String ' *
    Public gp_numfoto As Integer ' *
    Public gp_scfoto As Integer ' *
    ''' <summary>
    ''' An upper bound of 50 gives 51 slots, indices 0 to 50. GeneraDatiEsempio sets gp_numfoto = 0
    ''' and gp_scfoto = -1 and leaves this array as it is.
    ''' </summary>
    Public gp_fifoto(50) As String ' *

    Public gp_norma As Norma ' *
    Public gp_coestg As Double ' *
    Public gp_coetir As Double ' *
    Public gp_coetri As Double ' *
    Public gp_coepal As Double ' *
    Public gp_sisisma As Boolean ' *
    Public gp_s As GradoSism ' *
    Public gp_sisma_vert As Boolean ' *
    Public gp_sisma_bass As Boolean ' *
    Public gp_appro As ApprocciEC7 ' *
    Public gp_combi As Integer ' *
    ''' <summary>
    ''' Each of these arrays has four slots, indices 0 to 3. GeneraDatiEsempio sets only index 0 of
    ''' gp_c, gp_fi, gp_g, gp_per, gp_var and gp_a (1.0, 1.0, 1.0, 1.35, 1.5, 1.1), but clears all
    ''' four gp_confap flags.
    ''' </summary>
    Public gp_c(3) As Double ' *
    Public gp_fi(3) As Double ' *
    Public gp_g(3) As Double ' *
    Public gp_per(3) As Double ' *
    Public gp_var(3) As Double ' *
    Public gp_confap(3) As Boolean ' *
    Public gp_a(3) As Double ' *
    Public gp_gammac As Double
    Public gp_gammafi As Double
    Public gp_gammag As Double
    Public gp_gamper As Double
    Public gp_gamvar As Double
    Public gp_gammaa As Double
    Public gp_gq As Integer
    Public gp_zonsis As Zone ' *
    Public gp_classe As Classi
    Public gp_coefst As Double ' *
    Public gp_cappav As Integer ' *

    ' Nuovi parametri NTC08.
    Public ntc_appro As ApprocciNTC
    Public ntc_ute_nome As String
    ''' <summary>
    ''' GeneraCoefficientiNTC08 writes the fields from here to ntc_gammammr for the two fixed
    ''' approaches; no other routine in this module assigns them.
    ''' </summary>
    Public ntc_gammac As Double
    Public ntc_gammacu As Double
    Public ntc_gammafi As Double
    Public ntc_gammag As Double
    Public ntc_gamper As Double
    Public ntc_gamvar As Double
    Public ntc_gampers As Double
    Public ntc_gamvars As Double
    Public ntc_gammar As Double
    Public ntc_gammaa As Double
    Public ntc_csia As Double
    Public ntc_gammap As Double
    Public ntc_csip As Double
    Public ntc_gammatpo As Double
    Public ntc_gammatds As Double
    Public ntc_gammatrt As Double
    Public ntc_gammamsc As Double
    Public ntc_gammamcp As Double
    Public ntc_gammammr As Double
    Public ntc_fo As Double
    Public ntc_ag As Double
    Public ntc_catsot As NorNTC14gen08.CategoriaSottosuolo
    Public ntc_cattop As NorNTC14gen08.CategoriaTopografica
    Public ntc_khper As Boolean
    Public ntc_khute As Double

    Public gp_fh As Double ' *
    Public gp_fv As Double ' *

    '  Calcolo coordinate disegnando
    Public gp_snap As Boolean ' *
    Public gp_indTrovP As Integer
    Public gp_indTrovS As Integer

    ' Parametri dei terreni
    Public Const DIMTER As Integer = 15 ' *
    Public gp_nomter(DIMTER) As String ' **
    Public gp_colore(DIMTER) As Color ' **
    Public gp_punret(DIMTER) As Integer ' **
    Public gp_pessec(DIMTER) As Double ' **
    Public gp_pessat(DIMTER) As Double ' **
    Public gp_coesio(DIMTER) As Double ' **
    Public gp_angatt(DIMTER) As Double ' **
    Public gp_rtnond(DIMTER) As Double ' **
    Public gp_legter(DIMTER) As LeggeCostitutivaTerre ' **
    ''' <summary>
    ''' Number of soil types in use. After EliminaTipoTerreno, the slot at the new count still holds
    ''' a copy of the old last entry, and only the count keeps it out of use.
    ''' </summary>
    Public gp_numter As Integer

    ' Parametri della geometria della superficie del terreno
    Public Const DIMPUN As Integer = 200
    Public Const DIMSTRI As Integer = 500 ' *
    ''' <summary>
    ''' DIMSTRA here is the constant 50 declared further down, not DIMSTRI. Module-level constants
    ''' resolve regardless of declaration order. The first index is the vertex and the second the
    ''' stratum, as GeneraDatiEsempio fills them, e.g. gp_xistra(3, 0) is vertex 3 of stratum 0.
    ''' </summary>
    Public gp_xistra(DIMPUN, DIMSTRA) As Double ' *
    Public gp_yistra(DIMPUN, DIMSTRA) As Double ' *
    ''' <summary>
    ''' Vertex count of each stratum polyline. TrovayCorretta walks segments 0 to gp_punstr(j) - 2,
    ''' so a stratum with fewer than two vertices contributes no segment.
    ''' </summary>
    Public gp_punstr(DIMSTRA) As Integer ' *
    Public gp_nomstr(DIMSTRA) As String ' **
    Public gp_terstr(DIMSTRA) As Integer  ' **
    Public gp_profil As InserimStrati '**
    ''' <summary>
    ''' Number of strata in use. CancellaPendio sets it to 0 after zeroing the vertex counts of the
    ''' strata below it.
    ''' </summary>
    Public gp_numstra As Integer '**
    Public gp_strclik As Integer 'indice della polilinea selezionato tramite il click del mouse sul disegno '**

    ' Parametri della presenza della falda
    Public Const DIMPFA As Integer = 100
    ''' <summary>
    ''' Water-table vertices, of which only the first gp_npfalda are used. The demo gives six points
    ''' that run along the table and then back along y = 0 to x = 0.
    ''' </summary>
    Public gp_xfalda(DIMPFA) As Double ' *
    Public gp_yfalda(DIMPFA) As Double ' *
    Public gp_insfalda As InserimStrati ' **
    Public gp_npfalda As Integer ' **

    ' Parametri dei carichi presenti sul terreno
    Public Const DIMFAL As Integer = 50
    Public Const DIMFOT As Integer = 50
    ''' <summary>
    ''' The load arrays have 51 slots (0 to 50) and gp_numcar counts the entries in use. gp_qx_car,
    ''' gp_qy_car and gp_m_car use the same load index as their first dimension.
    ''' </summary>
    Public Const DIMCAR As Integer = 50
    ''' <summary>
    ''' A Boolean per load. CancellaCarichi resets it to False on load 0 and treats the state
    ''' gp_numcar = 1 with this flag False as having nothing to clear.
    ''' </summary>
    Public gp_caratt(DIMCAR) As Boolean
    Public gp_nomcar(DIMCAR) As String
    Public gp_colcar(DIMCAR) As System.Drawing.Color
    Public gp_tipcar(DIMCAR) As Integer
    Public gp_durcar(DIMCAR) As DurataCarico
    Public gp_xinizi(DIMCAR) As Double
    Public gp_xfinal(DIMCAR) As Double
    Public gp_yinizi(DIMCAR) As Double
    Public gp_yfinal(DIMCAR) As Double
    Public gp_qinizi(DIMCAR) As Double
    Public gp_qfinal(DIMCAR) As Double
    Public gp_dircar(DIMCAR) As DirezCarico
    Public gp_inccar(DIMCAR) As Double
    ''' <summary>
    ''' An integer per load. The two GeneraDatiEsempio branches set gp_inserx/gp_insery to 1/0 and
    ''' 1/1, while the ind = 0 branch of AggiungiTipoCarico uses 0/0.
    ''' </summary>
    Public gp_inserx(DIMCAR) As Integer
    Public gp_insery(DIMCAR) As Integer

    Public gp_carxst As Double ' **
    Public gp_caryst As Double ' **
    Public gp_numcar As Integer ' *
    Public gp_carsel As Integer

    ' Gestione degli interventi strutturali
    Public Enum InsIntervento As Integer
        muro
        gradonatura
        tirante
        terrarinf
        palificata
    End Enum

    Public gp_interv As InsIntervento ' *

    ' Opere di stabilizzazione
    Public Const DIMTMUR As Integer = 10
    Public Const DIMMUR As Integer = 50
    Public gp_intind As Integer ' *

    ''' <summary>
    ''' Placed anchors share three parallel arrays (gp_puntir, gp_xtir, gp_ytir) bounded by DIM012,
    ''' which gives 51 slots. gp_ntir counts them, and CancellaTirante keeps them packed from index
    ''' 0.
    ''' </summary>
    Public gp_ntir As Integer ' *
    Public gp_tirind As Integer ' *
    Public gp_puntir(DIM012) As Integer
    Public gp_xtir(DIM012) As Double
    Public gp_ytir(DIM012) As Double

    Public gp_nter As Integer ' *
    Public gp_terind As Integer ' *
    Public gp_punter(DIM016) As Integer
    Public gp_xter(DIM016) As Double
    Public gp_yter(DIM016) As Double

    Public gp_nmur As Integer ' *
    Public gp_murind As Integer ' *
    Public gp_punmur(DIMMUR) As Integer
    Public gp_xmur(DIMMUR) As Double
    Public gp_ymur(DIMMUR) As Double

    Public gp_ngra As Integer ' *
    Public gp_graind As Integer ' *

    Public gp_npal As Integer ' *
    Public gp_palind As Integer ' *
    Public gp_punpal(DIM021) As Integer
    Public gp_xpal(DIM021) As Double
    Public gp_ypal(DIM021) As Double

    ' Parametri delle superficie di rottura
    Public gp_tirnum As Integer ' *
    Public gp_ternum As Integer ' *
    ''' <summary>
    ''' Counts wall types in the gp_mur* arrays, as opposed to gp_nmur, which counts placed walls.
    ''' </summary>
    Public gp_murnum As Integer ' *
    Public gp_elimsup_muro As Boolean

    ' TEST
    Public ka_test As Boolean

    ' FINE TEST

    Public gp_granum As Integer ' *
    Public gp_elimsup_grad As Boolean
    Public gp_palnum As Integer ' *

    ' Rinterri
    Public Const DIMRIN As Integer = 20
    Public gp_xrin(DIMRIN) As Double ' *
    Public gp_yrin(DIMRIN) As Double ' *
    Public gp_punrin(DIMRIN) As Integer ' *
    Public gp_nrin As Integer ' *
    Public gp_rinind As Integer ' *

    ' Parametri delle superficie di rottura
    Public gp_rinnum As Integer ' *
    Public gp_suprot As SuperficiRottura ' *
    Public gp_superf As Boolean ' *
    Public gp_supcir As SuperficiCircolari ' *
    Public gp_nsuptot As Integer
    Public gp_supgen As Boolean

    ''' <summary>
    ''' Circular-surface results are stored as (surface, centre) pairs, with the first index up to
    ''' DIMSUP and the second up to DIMCEN. gp_numsup(c) tells how many surfaces centre c holds, and
    ''' the list builders read only those.
    ''' </summary>
    Public Const DIMSUP As Integer = 100
    Public Const DIMCEN As Integer = 2601
    Public gp_numsup(DIMCEN) As Integer
    Public gp_xpmin(DIMSUP, DIMCEN) As Double
    Public gp_ypmin(DIMSUP, DIMCEN) As Double
    Public gp_xpmed(DIMSUP, DIMCEN) As Double
    Public gp_ypmed(DIMSUP, DIMCEN) As Double
    Public gp_xpmax(DIMSUP, DIMCEN) As Double
    Public gp_ypmax(DIMSUP, DIMCEN) As Double
    Public gp_ragsup(DIMSUP, DIMCEN) As Double
    Public gp_areasup(DIMSUP, DIMCEN) As Double
    Public gp_xcentro(DIMCEN) As Double
    Public gp_ycentro(DIMCEN) As Double
    Public gp_supsel(DIMCEN) As Integer
    Public gp_xorigi As Double
    Public gp_yorigi As Double
    Public gp_xpasso As Double
    Public gp_ypasso As Double
    Public gp_xnum As Integer
    Public gp_ynum As Integer ' *
    ''' <summary>
    ''' Number of centres in use. CreaElencoSuperfici and both ContaSuperfici overloads loop from 0
    ''' to gp_ncentri - 1.
    ''' </summary>
    Public gp_ncentri As Integer ' *
    Public gp_rotcent As Double ' *
    Public gp_censel As Integer
    Public gp_supgen_sel As Integer
    Public gp_polig As Boolean ' *
    Public gp_selez As Boolean ' *

    ''' <summary>
    ''' The defaults set radius 20 with gp_tiprag = 1, gp_raginc = 0.5 and gp_ragninc = 10.
    ''' </summary>
    Public gp_raggio As Double
    Public gp_tiprag As Integer
    Public gp_raginc As Double
    Public gp_ragninc As Integer
    Public gp_segnum As Integer

    'segmento di verifica
    Public gp_segmen As InserimStrati ' *
    Public gp_segmtg As Boolean ' *
    Public gp_x1punt As Double
    Public gp_y1punt As Double
    Public gp_x2punt As Double
    Public gp_y2punt As Double
    Public gp_dispun As Double
    ''' <summary>
    ''' gp_segmex and gp_segmey are sized by DIMPSEG, which is declared just below as 50.
    ''' GeneraDatiEsempio fills only the first gp_segnum entries.
    ''' </summary>
    Public gp_segmex(DIMPSEG) As Double
    Public gp_segmey(DIMPSEG) As Double

    'Numero dei punti da cui fa passare la superficie generica 
    Public gp_insnpu As InserimStrati '*
    Public gp_nsuper As Integer '*
    Public Const DIMPSEG As Integer = 50
    ''' <summary>
    ''' Generic surfaces are stored as polylines: gp_xspunto(point, surface) with
    ''' gp_numpunt(surface) points. OrdinaEFiltraElencoSupGen takes the first and last point as the
    ''' surface's x extent.
    ''' </summary>
    Public Const DIMSGEN As Integer = 1500
    Public gp_trasla As Double ' * 
    Public gp_xspunto(DIMPSEG, DIMSGEN) As Double
    Public gp_yspunto(DIMPSEG, DIMSGEN) As Double
    Public gp_numpunt(DIMSGEN) As Integer
    Public gp_areasgen(DIMSGEN) As Double
    Public gp_xcensgen(DIMSGEN) As Double
    Public gp_ycensgen(DIMSGEN) As Double
    Public gp_ragsgen(DIMSGEN) As Double
    Public gp_altbas As Integer ' *

    ''' <summary>
    ''' Referenced earlier in the strata arrays. Its value 50 allows strata indices 0 to 50.
    ''' </summary>
    Public Const DIMSTRA As Integer = 50

    ' Strisce
    Public gp_strisce As Integer
    ''' <summary>
    ''' The defaults use 50 slices of width 2.0, with gp_strisce = 0.
    ''' </summary>
    Public gp_numstri As Integer
    Public gp_larstri As Double

    ' Definizione dei palificati
    Public Const DIMPOL As Integer = 10
    Public Const DIMVPOL As Integer = 5
    ''' <summary>
    ''' With DIMPAL = 501, DIMPOL = 10 and DIMVPOL = 5, the three-dimensional polygon arrays below
    ''' hold 502 x 11 x 6 values each. The slice index is always the first dimension except in the
    ''' load, wall, anchor, earth and pile tables, where it is last.
    ''' </summary>
    Public Const DIMPAL As Integer = 501
    Public gp_palsce As Integer '**
    Public gp_datast As Boolean ' *
    Public gp_numpal As Integer

    Public gp_xpalet(DIMPAL) As Double
    Public gp_ypalet(DIMPAL) As Double
    Public gp_ysupal(DIMPAL) As Double
    Public gp_npolig(DIMPAL) As Integer
    Public gp_nverpol(DIMPAL, DIMPOL) As Integer
    Public gp_xverpol(DIMPAL, DIMPOL, DIMVPOL) As Double
    Public gp_yverpol(DIMPAL, DIMPOL, DIMVPOL) As Double
    Public gp_areapol(DIMPAL, DIMPOL) As Double
    Public gp_barxpol(DIMPAL, DIMPOL) As Double
    Public gp_barypol(DIMPAL, DIMPOL) As Double
    Public gp_punterpol(DIMPAL, DIMPOL) As Integer
    Public gp_bagnatpol(DIMPAL, DIMPOL) As Boolean
    Public gp_largst(DIMPAL) As Double
    Public gp_lungst(DIMPAL) As Double
    Public gp_alfast(DIMPAL) As Double
    Public gp_pesstr(DIMPAL) As Double
    Public gp_barxstr(DIMPAL) As Double
    Public gp_barystr(DIMPAL) As Double
    Public gp_coespol(DIMPAL) As Double
    Public gp_attrpol(DIMPAL) As Double
    Public gp_qy_u(DIMPAL) As Double
    Public gp_qy_h2o(DIMPAL) As Double
    Public gp_qx_car(DIMCAR, DIMPAL) As Double
    Public gp_qx_c(DIMPAL) As Double
    Public gp_qy_car(DIMCAR, DIMPAL) As Double
    Public gp_qy_c(DIMPAL) As Double
    Public gp_m_car(DIMCAR, DIMPAL) As Double
    Public gp_m_c(DIMPAL) As Double
    Public gp_qy_mur(DIMMUR, DIMPAL) As Double
    Public gp_qy_m(DIMPAL) As Double
    Public gp_tirper(DIM012, DIMPAL) As Double
    Public gp_tirtet(DIM012, DIMPAL) As Double
    Public gp_tirxint(DIM012, DIMPAL) As Double
    Public gp_tiryint(DIM012, DIMPAL) As Double
    Public gp_terapp(DIMTER_nel, DIM018, DIMPAL) As Double
    Public gp_terlint(DIMTER_nel, DIM018, DIMPAL) As Double
    Public gp_teryint(DIMTER_nel, DIM018, DIMPAL) As Double
    Public gp_palapp(DIM021, DIMPAL) As Double
    Public gp_palalt(DIM021, DIMPAL) As Double
    Public gp_palyint(DIM021, DIMPAL) As Double

    ' Forze sulle strisce per metodo
    Public gp_n_fe(DIMPAL) As Double
    Public gp_t_fe(DIMPAL) As Double
    Public gp_n_bs(DIMPAL) As Double
    Public gp_t_bs(DIMPAL) As Double
    Public gp_e_bs(DIMPAL) As Double
    Public gp_n_js(DIMPAL) As Double
    Public gp_t_js(DIMPAL) As Double
    Public gp_e_js(DIMPAL) As Double
    Public gp_n_jc(DIMPAL) As Double
    Public gp_t_jc(DIMPAL) As Double
    Public gp_e_jc(DIMPAL) As Double
    Public gp_x_jc(DIMPAL) As Double
    Public gp_n_mp(DIMPAL) As Double
    Public gp_t_mp(DIMPAL) As Double
    Public gp_e_mp(DIMPAL) As Double
    Public gp_x_mp(DIMPAL) As Double
    Public gp_n_sp(DIMPAL) As Double
    Public gp_t_sp(DIMPAL) As Double
    Public gp_e_sp(DIMPAL) As Double
    Public gp_x_sp(DIMPAL) As Double
    Public gp_n_sa(DIMPAL) As Double
    Public gp_t_sa(DIMPAL) As Double
    Public gp_e_sa(DIMPAL) As Double
    Public gp_x_sa(DIMPAL) As Double

    ' Fattori di sicurezza delle superfici circolari
    Public gp_fsbishop(DIMSUP, DIMCEN) As Double
    Public gp_fsfellen(DIMSUP, DIMCEN) As Double
    Public gp_fsjanbus(DIMSUP, DIMCEN) As Double
    Public gp_fsjanbuc(DIMSUP, DIMCEN) As Double
    Public gp_fsmorpri(DIMSUP, DIMCEN) As Double
    Public gp_fsspence(DIMSUP, DIMCEN) As Double
    Public gp_fssarma(DIMSUP, DIMCEN) As Double

    ' Fattori di sicurezza delle superfici generiche
    Public gp_fsfell_sgen(DIMSGEN) As Double
    Public gp_fsbish_sgen(DIMSGEN) As Double
    Public gp_fsjans_sgen(DIMSGEN) As Double
    Public gp_fsjanc_sgen(DIMSGEN) As Double
    Public gp_fsmpri_sgen(DIMSGEN) As Double
    Public gp_fsspen_sgen(DIMSGEN) As Double
    Public gp_fssarm_sgen(DIMSGEN) As Double

    ''' <summary>
    ''' Small tolerances. GeneraDatiEsempio copies NULLO_POLID into gp_toller and NULLO_POLS into
    ''' gp_fsmin and gp_gle_dlam_min.
    ''' </summary>
    Public Const NULLO As Double = 0.000001
    Public Const NULLO_POLID As Double = 0.001
    Public Const NULLO_PALX As Double = 0.000001
    Public Const NULLO_PALY As Double = 0.000001

    Public gp_ragcsup As Double ' *
    Public gp_cenxsup As Double ' *
    Public gp_cenysup As Double ' *
    Public gp_barxsup As Double ' *
    Public gp_barysup As Double ' *
    Public gp_pesosup As Double ' *
    Public gp_tolmax As Integer ' *
    Public gp_toller As Double ' *
    Public gp_maxiter As Integer ' *
    Public gp_fsmin As Double ' *
    Public gp_jc_iclof_max As Integer ' *
    Public gp_jc_iconv_max As Integer ' *
    Public gp_gle_nptl_max As Integer ' *
    Public gp_gle_dlam_max As Double ' *
    Public gp_gle_dlam_min As Double ' *

    ''' <summary>
    ''' Boolean switches. Of these, the defaults turn on only gp_attfal, plus the two
    ''' minimum-surface limits, gp_supmina with 0.25 and gp_supminh with 0.5.
    ''' </summary>
    Public gp_attcar As Boolean
    Public gp_attfal As Boolean
    Public gp_attint As Boolean
    Public gp_attsis As Boolean
    Public gp_attgra As Boolean
    Public gp_attrin As Boolean
    Public gp_supmina As Boolean
    Public gp_supminav As Double
    Public gp_supminh As Boolean
    Public gp_supminhv As Double
    Public gp_evidoff As Boolean
    Public gp_calcatt As Boolean
    Public gp_nfs As Integer ' *

    '-------------------------------------------------------------------
    Public Const NCS_DA_DXF As Integer = 4
    Public Const NCS_DA_MOUSE As Integer = 2
    Public Const NULLO_DA_DXF As Double = 0.000001
    Public Const NULLO_POLS As Double = 0.01

    '-------------------------------------------------------------------

    'DATI PER PALETTO CALCOLI
    Public gp_intcalc As Boolean

    Public gp_rotbul As Boolean ' *
    Public gp_rotbul_ind As Integer ' indice della superficie selezionata

    ' Geotecnica - Fine

    Public gp_calces As Boolean ' *
    ''' <summary>
    ''' Each array declared with one of these bounds has one slot more than the value. For example,
    ''' DIM011 = 10 gives anchor types at indices 0 to 10.
    ''' </summary>
    Public Const DIM011 As Integer = 10
    Public Const DIM012 As Integer = 50 ' *
    Public Const DIM013 As Integer = 10
    Public Const DIMGRA As Integer = 30
    Public Const DIM015 As Integer = 10
    Public Const DIM016 As Integer = 50
    Public Const DIM017 As Integer = 10
    Public Const DIM018 As Integer = 50
    Public Const DIMTER_nel As Integer = 30
    Public Const DIM019 As Integer = 10
    Public Const DIM020 As Integer = 10
    Public Const DIM021 As Integer = 50
    'Dati per ground nail e riproduzione dello schermo
    Public Const DIM024 As Integer = 500

    ''' <summary>
    ''' Anchor-type arrays. AggiungiTipoTirante and EliminaTipoTirante shift all sixteen of them
    ''' together, so a new anchor field must be added to both routines.
    ''' </summary>
    Public gp_tirnom(DIM011) As String ' *
    Public gp_tirlib(DIM011) As Double ' *
    Public gp_tirsig(DIM011) As Double ' *
    Public gp_tirinc(DIM011) As Double ' *
    Public gp_tirint(DIM011) As Double ' *
    Public gp_tirare(DIM011) As Double ' *
    Public gp_tirdia(DIM011) As Double ' *
    Public gp_tirtir(DIM011) As Double ' *
    Public gp_tirtes(DIM011) As Double
    Public gp_tircol(DIM011) As System.Drawing.Color
    Public gp_tirini(DIM011) As Geo.BustDoixTipoIniezione
    Public gp_tirter(DIM011) As Geo.BustDoixTipoSuolo
    Public gp_tirspt(DIM011) As Integer
    Public gp_tirpl(DIM011) As Double ' Tiro al palo.
    Public gp_tirest(DIM011) As Boolean ' Tirante esteso fuori dai bulbi, tiene conto del peso.
    Public gp_tir_sptpl(DIM011) As Integer ' Geogriglia per il calcolo del tiro al palo.


    ''' <summary>
    ''' The reinforced-earth type arrays run from here to gp_teqdc. AggiungiTipoTerra and
    ''' EliminaTipoTerra move all 24 of them together.
    ''' </summary>
    Public gp_ternom(DIM013) As String

    ' Metodo di stabilizzazione
    Public Enum TerraRinforzata As Integer
        ''' <summary>
        ''' geogriglie is 0 and geosintetici is 1. Every demo and default reinforced-earth type in
        ''' this module uses geogriglie.
        ''' </summary>
        geogriglie
        geosintetici
    End Enum

    Public gp_tertip(DIM013) As TerraRinforzata
    Public gp_ternel(DIM013) As Integer
    Public gp_terint(DIM013) As Double
    Public gp_tertra(DIM013) As Double
    Public gp_terftr(DIM013) As Double
    Public gp_terinc(DIM013) As Double
    Public gp_terlun(DIM013) As Double
    Public gp_terris(DIM013) As Double
    Public gp_tercol(DIM013) As System.Drawing.Color
    Public gp_tercpo(DIM013) As Double
    Public gp_tercds(DIM013) As Double
    Public gp_teralf(DIM013) As Double
    Public gp_tercoe(DIM013) As Double
    Public gp_terang(DIM013) As Double
    Public gp_terpes(DIM013) As Double
    Public gp_tescoe(DIM013) As Double
    Public gp_tesang(DIM013) As Double
    Public gp_tespes(DIM013) As Double
    Public gp_tefcoe(DIM013) As Double
    Public gp_tefang(DIM013) As Double
    Public gp_tefpes(DIM013) As Double
    Public gp_teqvc(DIM013) As Double
    Public gp_teqdc(DIM013) As DurataCarico

    ''' <summary>
    ''' Wall-type arrays. AggiungiTipoMuro and EliminaTipoMuro shift these thirteen together.
    ''' </summary>
    Public gp_murnom(DIMTMUR) As String
    Public gp_muralt(DIMTMUR) As Double
    Public gp_murbas(DIMTMUR) As Double
    Public gp_murmon(DIMTMUR) As Double
    Public gp_murval(DIMTMUR) As Double
    Public gp_suoalt(DIMTMUR) As Double
    Public gp_suomon(DIMTMUR) As Double
    Public gp_suoval(DIMTMUR) As Double
    Public gp_murpes(DIMTMUR) As Double
    Public gp_murcoe(DIMTMUR) As Double
    Public gp_muratt(DIMTMUR) As Double
    Public gp_murinc(DIMTMUR) As Double
    Public gp_murcol(DIMTMUR) As System.Drawing.Color

    ''' <summary>
    ''' Step-type arrays bounded by DIM015 (11 slots), shifted together by AggiungiTipoGradone and
    ''' EliminaTipoGradone.
    ''' </summary>
    Public gp_granom(DIM015) As String
    Public gp_grangr(DIM015) As Integer
    Public gp_grahgr(DIM015) As Double
    Public gp_graxgr(DIM015) As Double
    Public gp_grainc(DIM015) As Double
    Public gp_gracoe(DIM015) As Double
    Public gp_graatt(DIM015) As Double
    Public gp_grasat(DIM015) As Double
    Public gp_grapes(DIM015) As Double
    Public gp_gracol(DIM015) As System.Drawing.Color
    ''' <summary>
    ''' Placed steps use DIMGRA (31 slots), while their types use DIM015 (11 slots).
    ''' </summary>
    Public gp_pungra(DIMGRA) As Integer
    Public gp_xgra(DIMGRA) As Double
    Public gp_ygra(DIMGRA) As Double

    ''' <summary>
    ''' Pile-row type arrays. AggiungiTipoPalificata and EliminaTipoPalificata shift these twelve
    ''' together.
    ''' </summary>
    Public gp_palnom(DIM020) As String
    Public gp_pallun(DIM020) As Double
    Public gp_paldia(DIM020) As Double
    Public gp_palint(DIM020) As Double
    Public gp_palpes(DIM020) As Double
    Public gp_palcoe(DIM020) As Double
    Public gp_palatt(DIM020) As Double
    Public gp_palcol(DIM020) As System.Drawing.Color
    Public gp_rsmomu(DIM020) As Integer
    Public gp_rsmomv(DIM020) As Double
    Public gp_rstagu(DIM020) As Integer
    Public gp_rstagv(DIM020) As Double

    ''' <summary>
    ''' Backfill-type arrays. AggiungiTipoRinterro and EliminaTipoRinterro shift these twelve
    ''' together.
    ''' </summary>
    Public gp_rinnom(DIM019) As String
    Public gp_rinimo(DIM019) As Double
    Public gp_riniva(DIM019) As Double
    Public gp_riniba(DIM019) As Double
    Public gp_riniso(DIM019) As Double
    Public gp_rinbas(DIM019) As Double
    Public gp_rinalt(DIM019) As Double
    Public gp_rincoe(DIM019) As Double
    Public gp_rinatt(DIM019) As Double
    Public gp_rinsat(DIM019) As Double
    Public gp_rinpes(DIM019) As Double
    Public gp_rincol(DIM019) As System.Drawing.Color

    'definizione diagrammi
    Public gp_col_superfi As System.Drawing.Color
    Public gp_col_scritic As System.Drawing.Color
    Public gp_col_scritik As System.Drawing.Color
    Public gp_col_sfiltre As System.Drawing.Color
    Public gp_col_strisce As System.Drawing.Color
    Public gp_col_evidenz As System.Drawing.Color

    Public gp_spe_superfi As Double
    Public gp_spe_scritic As Double
    Public gp_spe_sfiltre As Double
    Public gp_spe_strisce As Double
    Public gp_spe_evidenz As Double
    Public gp_dis_sfiltre As Boolean
    ''' <summary>
    ''' Thresholds for the Filtro bits. fsminoredi rejects FS above gp_mindi, fsmaggioredi rejects
    ''' FS below gp_magdi, and under nfsminore only the first gp_nfsmin surfaces stay.
    ''' </summary>
    Public gp_mindi As Double
    Public gp_magdi As Double
    Public gp_nfsmin As Integer
    Public gp_xscalacol As Double ' *
    Public gp_yscalacol As Double ' *

    '---------------------------------------------------------------------
    'DISEGNO ASCISSA
    Public gp_ascval As Double
    Public gp_ascmon As Double

    'DISEGNO AREA SUPERFICI
    Public gp_amindi As Double ' *
    Public gp_amagdi As Double ' *

    ' Finestra del diagramma delle tensioni
    Public gp_col1tens As System.Drawing.Color ' *
    Public gp_col3tens As System.Drawing.Color ' *
    Public gp_vednumN As Boolean ' *
    Public gp_vednumT As Boolean ' *
    Public gp_vedlinN As Boolean ' *
    Public gp_vedlinT As Boolean ' *
    Public gp_attivasca As Boolean ' *

    ' Formato di stampa
    Public Enum CosaDisegno
        fsminimo
        strisce
        raggi
        riassunto
        coloraefiltro
        maglia
        tensioni
        superfici
    End Enum

    Public gp_cosdisegn As CosaDisegno ' *
    Public gp_relteo As Boolean ' *
    Public gp_relimg As Boolean ' *
    Public gp_relnor As Boolean ' *
    Public gp_relstr As Boolean ' *
    Public gp_reltfs As Boolean
    Public gp_relfon As String ' *
    Public gp_relhca As Integer ' *
    Public Enum Allineamento
        giustificato
        sinistra
        destra
        centro
    End Enum

    Public gp_relall As Allineamento ' *

    ' Indice dell'unità di misura con cui i campi di posizione mostrano i centimetri.
    Public gp_unamis_cm As Integer = UMis.UnitaLunghezza.cm

    Public Enum SuperficiRottura
        circolare ' Circolare.
        generica ' Generica.
        spirale ' Logaritmica a spirale.
    End Enum

    Public Enum SuperficiCircolari
        tgsegmento ' Tangenti ad un segmento.
        perunpunto ' Convessi per un punto.
        perduepunti ' Per due punti.
        limitata ' Entro regione limitata.
        generica ' Generica
        soprasegmento ' Su un segmento
    End Enum

    ''' <summary>
    ''' Each member selects its own safety-factor array in the list builders and counters. A value
    ''' matching none of their If tests leaves fs at 0.
    ''' </summary>
    Public Enum MetodiStrisce
        fellenius
        bishop
        janbusem
        janbucom
        morgprice
        spencer
        sarma
    End Enum

    Public Enum LeggeCostitutivaTerre As Integer
        mohrcoul
        nondren
    End Enum

    Public Enum DirezCarico As Integer
        normale
        verticale
        orizzontale
        inclinato
    End Enum

    Public Enum DurataCarico As Integer
        permanente
        variabile
    End Enum

    '---------------------------------------------------------------
    'DEFINIZIONE METODI DI CALCOLO
    Public gp_metodo As MetodiStrisce
    ''' <summary>
    ''' One flag per method. GeneraDatiEsempio sets these twice and ends with only gp_fellen True.
    ''' </summary>
    Public gp_bishop As Boolean '*
    Public gp_janbus As Boolean '*
    Public gp_janbuc As Boolean '*
    Public gp_fellen As Boolean '*
    Public gp_morpri As Boolean '*
    Public gp_spence As Boolean '*
    Public gp_sarma As Boolean '*

    'FILTRI
    <Flags()> _
    Public Enum Filtro
        ''' <summary>
        ''' Each member is a separate bit, so filters combine with Or and are tested with And. For
        ''' example, fsminoredi Or fsmaggioredi equals &amp;H6 and switches on both FS bounds at
        ''' once.
        ''' </summary>
        nessuno = 0
        nfsminore = &H1
        fsminoredi = &H2
        fsmaggioredi = &H4
        xvalle = &H8
        xmonte = &H10
        areamindi = &H20
        areamagdi = &H40
    End Enum

    Public gp_filtro As Filtro '*

    'DATI DEFINIZIONE SUPERFICI
    Public gp_bishop_on As Boolean
    ''' <summary>
    ''' The per-method _min and _max FS values set the colour range passed to
    ''' ModuloDisegni.TrovaColoreFS by CreaElencoSuperfici and CreaElencoSupGen.
    ''' </summary>
    Public gp_fsbish_min As Double
    Public gp_supbis_min As Integer
    Public gp_cenbis_min As Integer
    Public gp_fsbish_max As Double
    Public gp_supbis_max As Integer
    Public gp_cenbis_max As Integer
    Public gp_fellen_on As Boolean
    Public gp_fsfell_min As Double
    Public gp_supfel_min As Integer
    Public gp_cenfel_min As Integer
    Public gp_fsfell_max As Double
    Public gp_supfel_max As Integer
    Public gp_cenfel_max As Integer
    Public gp_janbus_on As Boolean
    Public gp_fsjanb_s_min As Double
    Public gp_supjan_s_min As Integer
    Public gp_cenjan_s_min As Integer
    Public gp_fsjanb_s_max As Double
    Public gp_supjan_s_max As Integer
    Public gp_cenjan_s_max As Integer
    Public gp_janbuc_on As Boolean
    Public gp_fsjanb_c_min As Double
    Public gp_supjan_c_min As Integer
    Public gp_cenjan_c_min As Integer
    Public gp_fsjanb_c_max As Double
    Public gp_supjan_c_max As Integer
    Public gp_cenjan_c_max As Integer

    Public gp_morpri_on As Boolean
    Public gp_fsmopr_min As Double
    Public gp_supmpr_min As Integer
    Public gp_cenmpr_min As Integer
    Public gp_fsmopr_max As Double
    Public gp_supmpr_max As Integer
    Public gp_cenmpr_max As Integer
    Public gp_spence_on As Boolean
    Public gp_fsspen_min As Double
    Public gp_supspe_min As Integer
    Public gp_censpe_min As Integer
    Public gp_fsspen_max As Double
    Public gp_supspe_max As Integer
    Public gp_censpe_max As Integer
    Public gp_sarma_on As Boolean
    Public gp_fssarm_min As Double
    Public gp_supsar_min As Integer
    Public gp_censar_min As Integer
    Public gp_fssarm_max As Double
    Public gp_supsar_max As Integer
    Public gp_censar_max As Integer

    Public gp_hcoord As Double
    Public gp_hcoor_aut As Boolean

#Region "Inizializzazione Programma"

    ''' <summary>
    ''' Windows Forms requires the UI thread to run in a single-threaded apartment for its dialogs,
    ''' clipboard and drag-and-drop.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        ' A single module is passed in an array, and the category list and the default-options
        ' delegate are passed alongside it.
        Dim ipmod(0) As OmniaIS03.Chiave.IndiceModulo
        ipmod(0) = OmniaIS03.Chiave.IndiceModulo.GeoPendii
        Dim pdd As OmniaIS.App.GeneraParametriDefault = AddressOf GeneraParametriGlobaliDefault
        Dim vec(0) As String
        ' This is the category name that GeneraParametriGlobaliDefault answers to. If one string
        ' is changed without the other, the factory returns Nothing for the category.
        vec(0) = "NortaDex"
        g_dp = New EstDatiProgramma("", _
                                    Est.LivelloProtezione.omniaIS, _
                                    "IS GeoPendii", _
                                    "gp", _
                                    "gpd", _
                                    "17", _
                                    ipmod, _
                                    "0001", _
                                    pdd, _
                                    vec, _
                                    Nothing, _
                                    Nothing)
        ' When startup is refused, the main form is never created and Main returns at once.
        If g_dp.AvvioProgramma = False Then Exit Sub
        ' Visual styles are enabled before the main form is constructed, because the setting
        ' applies only to controls created afterwards.
        Application.EnableVisualStyles()
        Application.DoEvents()
        Dim fm As Principale = New Principale()
        ' Any exception escaping the message loop is caught and reported, so Main returns normally.
        Try
            Application.Run(fm)
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Default-options factory handed to EstDatiProgramma. It returns Nothing for any category
    ''' other than "NortaDex".
    ''' </summary>
    Private Function GeneraParametriGlobaliDefault(ByVal nomcat As String) As PrmParametri
        Select Case nomcat
            Case "NortaDex"
                Return GeneraParametriGlobaliDefaultGenerali()
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a one-branch options tree: the branch "Interfaccia Utente", a folder "Generale", and
    ''' two Boolean options registered at indices 0 and 1, both defaulting to True.
    ''' </summary>
    Private Function GeneraParametriGlobaliDefaultGenerali() As PrmParametri
        Dim pc As PrmParCartella
        Dim p As New PrmParametri("Opzioni IS GeoPendii")
        Dim r As PrmParRamo

        '------------------- INTERFACCIA UTENTE -------------------  
        r = p.AggiungiRamo("Interfaccia Utente")

        pc = r.AggiungiCartella("Generale")
        pc.AggiungiParBoolean(0, "Avvia la finestra principale a tutto schermo.", True)
        pc.AggiungiParBoolean(1, "Ridimensiona caratteri all'avvio.", True)

        Return p
    End Function

#Region "Impostazione dei dati iniziali dimostrativi"

    ''' <summary>
    ''' Resets every input group to defaults, branching on g_dp.DemoAttiva between an empty model
    ''' and a two-stratum demo slope with water table and an active load. The type libraries for
    ''' anchors, reinforced earth, walls, steps, pile rows and backfills are filled in both modes,
    ''' while their placed-instance counts are set to 0. It ends by clearing results.
    ''' </summary>
    Public Sub GeneraDatiEsempio()
        Dim indst As Integer, indter As Integer, n As Integer
        g_dp.DatiModificati = False
        g_dp.NomeFile = g_dp.NomeNuovoFile
        ' Note generali.
        gp_nomimp = "Impresa"
        gp_nomcom = "Committente"
        gp_proget = "Progetto"
        gp_nompro = "Progettista"
        gp_dirett = "Direttore dei lavori"
        gp_luoges = "Località"
        gp_posizi = "Posizione pendio"
        gp_filogo = ""
        gp_numfoto = 0
        gp_scfoto = -1
        ' Parametri sismici.
        gp_calcatt = False
        gp_norma = Norma.ntc08
        gp_coestg = 1.3
        gp_coetir = 1.25
        gp_coetri = 3.0
        gp_coepal = 2.5
        gp_sisisma = True
        gp_s = GradoSism.s6
        gp_sisma_vert = False
        gp_sisma_bass = True
        ' Parametri EC7.
        gp_appro = ApprocciEC7.approccio1
        gp_combi = 1
        gp_c(0) = 1.0
        gp_fi(0) = 1.0
        gp_g(0) = 1.0
        gp_per(0) = 1.35
        gp_var(0) = 1.5
        gp_a(0) = 1.1
        For indst = 0 To 3
            gp_confap(indst) = False
        Next
        gp_zonsis = Zone.zona1
        gp_classe = Classi.classeA
        gp_coefst = 1.0
        gp_cappav = 0
        ' Parametri NTC08.
        ntc_appro = ApprocciNTC.appr1comb2
        ' ntc_appro must be set before this call, because GeneraCoefficientiNTC08 reads it to pick
        ' the table. With appr1comb2 it sets, for example, ntc_gammac = 1.25 and ntc_gamvar = 1.3.
        GeneraCoefficientiNTC08()
        ntc_ute_nome = String.Empty
        ntc_fo = 0.0
        ntc_ag = 0.0
        ntc_catsot = NorNTC14gen08.CategoriaSottosuolo.A
        ntc_cattop = NorNTC14gen08.CategoriaTopografica.T1
        ntc_khper = False
        ntc_khute = 0.0
        ' Geometria del terreno dimostrativo.
        If g_dp.DemoAttiva = False Then
            ' Without the demo, all 51 strata slots and all 201 vertex slots of each are zeroed,
            ' not only those in use.
            gp_profil = InserimStrati.inscoord
            gp_numstra = 0
            For indst = 0 To DIMSTRA
                gp_punstr(indst) = 0
                For indter = 0 To DIMPUN
                    gp_xistra(indter, indst) = 0.0
                    gp_yistra(indter, indst) = 0.0
                Next
            Next
        Else
            ' Pendio dimostrativo.
            gp_numstra = 2
            ' Stratum 0 is a seven-vertex outline: it runs from (0,11) up to (0,15), along y = 15
            ' to (20,15), down to (40,5), and back through (30,8), (20,9) and (16,11).
            gp_punstr(0) = 7
            gp_xistra(0, 0) = 0.0
            gp_yistra(0, 0) = 11.0
            gp_xistra(1, 0) = 0.0
            gp_yistra(1, 0) = 15.0
            gp_xistra(2, 0) = 20.0
            gp_yistra(2, 0) = 15.0
            gp_xistra(3, 0) = 40.0
            gp_yistra(3, 0) = 5.0
            gp_xistra(4, 0) = 30.0
            gp_yistra(4, 0) = 8.0
            gp_xistra(5, 0) = 20.0
            gp_yistra(5, 0) = 9.0
            gp_xistra(6, 0) = 16.0
            gp_yistra(6, 0) = 11.0
            ' Each stratum is passed to ModuleStrati.ChiudiPolilineaStrato only after all of its
            ' vertices and its gp_punstr count are written.
            ModuleStrati.ChiudiPolilineaStrato(0)
            gp_nomstr(0) = "Strato 1"
            ' gp_terstr links each stratum to a soil index: stratum 0 to soil 0 and stratum 1 to
            ' soil 1.
            gp_terstr(0) = 0
            ' Stratum 1 has eight vertices, from (0,0) to (50,0). It shares (0,11), (16,11),
            ' (20,9), (30,8) and (40,5) with stratum 0.
            gp_punstr(1) = 8
            gp_xistra(0, 1) = 0.0
            gp_yistra(0, 1) = 0.0
            gp_xistra(1, 1) = 0.0
            gp_yistra(1, 1) = 11.0
            gp_xistra(2, 1) = 16.0
            gp_yistra(2, 1) = 11.0
            gp_xistra(3, 1) = 20.0
            gp_yistra(3, 1) = 9.0
            gp_xistra(4, 1) = 30.0
            gp_yistra(4, 1) = 8.0
            gp_xistra(5, 1) = 40.0
            gp_yistra(5, 1) = 5.0
            gp_xistra(6, 1) = 50.0
            gp_yistra(6, 1) = 5.0
            gp_xistra(7, 1) = 50.0
            gp_yistra(7, 1) = 0.0
            ModuleStrati.ChiudiPolilineaStrato(1)
            gp_nomstr(1) = "Strato 2"
            gp_terstr(1) = 1
        End If
        ' Tipi di terreno.
        gp_numter = 4
        ' The four soils get values that grow with the index. For example, soil 2 gets weights 22
        ' and 23, cohesion 5, friction angle DIMRIN + 2 = 22 and gp_rtnond 10.
        For indst = 0 To gp_numter - 1
            gp_nomter(indst) = "Terreno " + (indst + 1).ToString
            gp_pessec(indst) = 20.0 + indst
            gp_pessat(indst) = 21.0 + indst
            gp_coesio(indst) = 3.0 + indst
            gp_angatt(indst) = DIMRIN + (indst)
            gp_rtnond(indst) = 8.0 + indst
        Next
        gp_colore(0) = Color.FromArgb(255, 255, 128, 128)
        gp_colore(1) = Color.FromArgb(255, 255, 255, 128)
        gp_colore(2) = Color.LightGreen
        gp_colore(3) = Color.SkyBlue
        gp_punret(0) = 33
        gp_punret(1) = 49
        gp_punret(2) = 61
        gp_punret(3) = 25
        ' Geometria della falda.
        If g_dp.DemoAttiva = False Then
            gp_insfalda = InserimStrati.inscoord
            gp_npfalda = 0
            For n = 0 To DIMPFA
                gp_xfalda(n) = 0.0
                gp_yfalda(n) = 0.0
            Next
        Else
            ' The six demo vertices drop from y = 6 to y = 3 between x = 14 and x = 40, then close
            ' down to y = 0.
            gp_npfalda = 6
            gp_xfalda(0) = 0.0
            gp_yfalda(0) = 6.0
            gp_xfalda(1) = 14.0
            gp_yfalda(1) = 6.0
            gp_xfalda(2) = 40.0
            gp_yfalda(2) = 3.0
            gp_xfalda(3) = 50.0
            gp_yfalda(3) = 3.0
            gp_xfalda(4) = 50.0
            gp_yfalda(4) = 0.0
            gp_xfalda(5) = 0.0
            gp_yfalda(5) = 0.0
        End If
        ' Carichi.
        If g_dp.DemoAttiva = False Then
            ' Without the demo, one placeholder load with gp_caratt(0) = False remains, so
            ' gp_numcar is 1 rather than 0. CancellaCarichi treats exactly this state as nothing
            ' to clear.
            gp_numcar = 1
            gp_caratt(0) = False
            gp_nomcar(0) = "Carico 1"
            gp_colcar(0) = Color.Coral
            gp_tipcar(0) = 1
            gp_durcar(0) = DurataCarico.permanente
            gp_xinizi(0) = 10.0
            gp_xfinal(0) = 20.0
            gp_qinizi(0) = 1.0
            gp_qfinal(0) = 1.2
            gp_inserx(0) = 1
            gp_insery(0) = 0
            gp_yinizi(0) = 50.0
            gp_yfinal(0) = 50.0
            gp_dircar(0) = DirezCarico.verticale
            gp_inccar(0) = 30.0
        Else
            ' The demo load is 20 at both ends, from x = 12 to 18 at y = 15, which lies on the
            ' flat top of stratum 0. Its gp_caratt(0) flag is True.
            gp_numcar = 1
            gp_nomcar(0) = "Carico strada provinciale"
            gp_caratt(0) = True
            gp_colcar(0) = Color.Violet
            gp_tipcar(0) = 1
            gp_durcar(0) = DurataCarico.variabile
            gp_inserx(0) = 1
            gp_insery(0) = 1
            gp_xinizi(0) = 12.0
            gp_xfinal(0) = 18.0
            gp_yinizi(0) = 15.0
            gp_yfinal(0) = 15.0
            gp_qinizi(0) = 20.0
            gp_qfinal(0) = 20.0
            gp_dircar(0) = DirezCarico.verticale
            gp_inccar(0) = 30.0
        End If
        ' Tirante.
        gp_tirnum = 2
        ' Two anchor types are defined but none is placed, since gp_ntir stays 0. The same pattern
        ' repeats below for reinforced earth, walls, steps, pile rows and backfills.
        gp_ntir = 0
        For indst = 0 To gp_tirnum - 1
            gp_tirnom(indst) = "Tirante " + (indst + 1).ToString
            gp_tirlib(indst) = 7.0
            gp_tirsig(indst) = 5.0
            gp_tirinc(indst) = DIMRIN + indst
            gp_tirint(indst) = 1.0
            ' Both values are stored as products: 0.0002 * 3.5 = 0.0007 and 0.02 * 7.0 = 0.14.
            gp_tirare(indst) = 0.0002 * 3.5
            gp_tirdia(indst) = 0.02 * 7.0
            gp_tirtir(indst) = 100.0
            gp_tirtes(indst) = 1000000.0
            gp_tirini(indst) = Geo.BustDoixTipoIniezione.Gruntz
            gp_tirter(indst) = Geo.BustDoixTipoSuolo.Ghiaie
            gp_tirspt(indst) = 40
            gp_tirpl(indst) = 5.0
            gp_tirest(indst) = False
            gp_tir_sptpl(indst) = 0
            gp_tircol(indst) = Color.Pink
        Next
        ' Terre rinforzate.
        gp_ternum = 2
        gp_nter = 0
        For indst = 0 To gp_ternum - 1
            gp_ternom(indst) = "Terra rinforzata " + (indst + 1).ToString
            gp_tertip(indst) = TerraRinforzata.geogriglie
            ' The two types get gp_ternel 5 and 6 and gp_terinc 0 and 10.
            gp_ternel(indst) = 5 + indst
            ' The / operator is floating-point division in Visual Basic, so 1 / 10 gives 0.1 and
            ' gp_terint becomes 1.0 and 0.9.
            gp_terint(indst) = 1.0 - (indst / 10)
            gp_tertra(indst) = 40.0
            gp_terftr(indst) = 2.5
            gp_terinc(indst) = 0 + (indst * 10)
            gp_terlun(indst) = 4.0
            gp_terris(indst) = 0.0
            gp_tercpo(indst) = 0.75
            gp_tercds(indst) = 0.75
            gp_teralf(indst) = 0.8
            gp_tercoe(indst) = 3 + (indst)
            gp_terang(indst) = DIMRIN + (indst)
            gp_terpes(indst) = 20.0
            gp_tescoe(indst) = 3 + (indst)
            gp_tesang(indst) = DIMRIN + (indst)
            gp_tespes(indst) = 20.0
            gp_tefcoe(indst) = 3 + (indst)
            gp_tefang(indst) = DIMRIN + (indst)
            gp_tefpes(indst) = 20.0
            gp_teqvc(indst) = 0.0
            gp_teqdc(indst) = DurataCarico.permanente
            gp_tercol(indst) = Color.Yellow
        Next
        ' Muri.
        gp_murnum = 2
        gp_nmur = 0
        For indst = 0 To gp_murnum - 1
            gp_murnom(indst) = "Muro " + (indst + 1).ToString
            ' Floating division again: wall type 1 gets height 5.1, base 2.6, gp_suoalt 1.1 and
            ' gp_suoval 1.1.
            gp_muralt(indst) = 5.0 + (indst / 10)
            gp_murbas(indst) = 2.5 + (indst / 10)
            gp_murmon(indst) = 0.0
            gp_murval(indst) = 5.0
            gp_suoalt(indst) = 1.0 + (indst / 10)
            gp_suomon(indst) = 0.0
            gp_suoval(indst) = 1.0 + (indst / 10)
            gp_murpes(indst) = 2.5 * 10
            gp_murcoe(indst) = 0.1
            gp_muratt(indst) = 20.0
            gp_murinc(indst) = 10.0
            gp_murcol(indst) = Color.LightGreen
        Next
        gp_elimsup_muro = False
        ' Gradonature.
        gp_granum = 2
        gp_ngra = 0
        For indst = 0 To gp_granum - 1
            gp_granom(indst) = "Gradone " + (indst + 1).ToString
            gp_grangr(indst) = 3
            gp_grahgr(indst) = 2.0 + indst
            gp_graxgr(indst) = 2.0 + indst
            gp_grainc(indst) = 0.0
            gp_gracoe(indst) = 0.1
            gp_graatt(indst) = 30.0
            gp_grasat(indst) = 20.0
            gp_grapes(indst) = 20.0
            gp_gracol(indst) = Color.Silver
        Next
        gp_elimsup_grad = False
        ' Palificate.
        gp_palnum = 2
        gp_npal = 0
        For indst = 0 To gp_palnum - 1
            gp_palnom(indst) = "Palificata " + (indst + 1).ToString
            ' The lengths come out as 8.0 and 8.1 for the two pile-row types.
            gp_pallun(indst) = 8.0 + (indst / 10)
            gp_paldia(indst) = 0.6
            gp_palint(indst) = 1.5
            gp_palpes(indst) = 20
            gp_palcoe(indst) = 0.3
            gp_palatt(indst) = 26.0
            gp_palcol(indst) = Color.LightSkyBlue
            gp_rsmomu(indst) = 0
            gp_rsmomv(indst) = 0.0
            gp_rstagu(indst) = 0
            gp_rstagv(indst) = 0.0
        Next
        ' Rinterri.
        gp_rinnum = 4
        gp_nrin = 0
        For indst = 0 To gp_rinnum - 1
            gp_rinnom(indst) = "Rinterro " + (indst + 1).ToString
            ' Backfill fields grow by one per type. For example, type 3 gets 8, 8, 13, 3, 8 and 8
            ' for gp_rinimo through gp_rinalt.
            gp_rinimo(indst) = 5 + indst
            gp_riniva(indst) = 5 + indst
            gp_riniba(indst) = 10 + indst
            gp_riniso(indst) = 0 + indst
            gp_rinbas(indst) = 5 + indst
            gp_rinalt(indst) = 5 + indst
            gp_rincoe(indst) = 1.0
            gp_rinatt(indst) = 30.0
            gp_rinpes(indst) = 25.0
            gp_rinsat(indst) = 25.0
            gp_rincol(indst) = Color.Gold
        Next
        ' Dati generali (super, strisce).
        gp_suprot = SuperficiRottura.circolare
        gp_supcir = SuperficiCircolari.generica
        ' These method flags are overwritten further down, where only gp_fellen is left True, so
        ' the defaults end with Fellenius alone.
        gp_bishop = True
        gp_janbus = False
        gp_janbuc = False
        gp_fellen = False
        gp_morpri = False
        gp_spence = False
        gp_sarma = False
        gp_tolmax = 0
        gp_strisce = 0
        gp_toller = NULLO_POLID
        gp_fsmin = NULLO_POLS
        ' gp_jc_iclof_max takes DIMPUN, that is 200; the other limits are literals.
        gp_jc_iclof_max = DIMPUN
        gp_jc_iconv_max = 50
        gp_gle_nptl_max = 100
        gp_gle_dlam_max = 0.05
        gp_gle_dlam_min = NULLO_POLS
        gp_maxiter = 2000
        gp_numstri = 50
        gp_larstri = 2.0
        gp_attcar = False
        gp_attsis = False
        gp_attint = False
        gp_attfal = True
        gp_supmina = True
        gp_supminav = 0.25
        gp_supminh = True
        gp_supminhv = 0.5
        ' The centre grid starts at (25, 24) with spacing 1.5 on both axes. gp_xnum and gp_ynum
        ' both take DIMTER, that is 15.
        gp_xorigi = 25.0
        gp_yorigi = 24.0
        gp_xpasso = 1.5
        gp_ypasso = 1.5
        gp_xnum = DIMTER
        gp_ynum = DIMTER
        gp_rotcent = 0.0
        gp_raggio = 20.0
        gp_tiprag = 1
        gp_raginc = 0.5
        gp_ragninc = 10

        ' Segmento di verifica.
        gp_segmen = InserimStrati.inscoord
        gp_x1punt = 17.5
        gp_y1punt = 0.0
        gp_x2punt = 41.75
        gp_y2punt = 0.0
        gp_segnum = 4
        ' Four verification points are generated: (10,17), (12,16), (14,15) and (16,14).
        For n = 0 To gp_segnum - 1
            gp_segmex(n) = 10.0 + (n * 2)
            gp_segmey(n) = 17.0 - (n)
        Next

        ' Numero dei punti da cui la passare il numero dei punti di superfici generiche
        gp_insnpu = InserimStrati.inscoord
        ' gp_nsuper becomes 20, and each of those generic surfaces starts with zero points.
        gp_nsuper = DIMRIN
        For n = 0 To gp_nsuper - 1
            gp_numpunt(n) = 0
        Next
        gp_trasla = 0.5
        gp_altbas = 1
        gp_supgen_sel = 0
        gp_nsuptot = 0
        gp_supgen = False

        ' Superfici selezionate.
        gp_selez = False

        ' Palificate  .
        gp_datast = False
        gp_censel = 0
        gp_supsel(0) = 0
        gp_palsce = 0
        gp_nfs = 0
        gp_rotbul = False
        gp_intcalc = False
        ' Analisi
        gp_calces = False
        gp_fellen = True
        gp_bishop = False
        gp_janbus = False
        gp_janbuc = False
        gp_morpri = False
        gp_spence = False
        gp_sarma = False
        ' Filtri.
        gp_filtro = Filtro.nessuno
        ' These thresholds matter only once gp_filtro gains the matching bits. It is set to
        ' nessuno just above, so the OrdinaEFiltra routines return right after sorting.
        gp_mindi = 2
        gp_magdi = 0.5
        gp_nfsmin = 10
        gp_ascval = 55.0
        gp_ascmon = 20.0
        gp_col1tens = Color.White
        gp_col3tens = Color.White
        ' Relazione.
        gp_relteo = True
        gp_relimg = True
        gp_relnor = True
        gp_relstr = True
        gp_reltfs = True
        gp_relfon = "Arial"
        gp_relhca = 10
        gp_relall = Allineamento.giustificato
        ' Diagrammi
        gp_col_superfi = Color.Yellow
        gp_col_scritic = Color.Red
        gp_col_scritik = Color.Green
        gp_col_sfiltre = Color.LightGray
        gp_col_strisce = Color.Lime
        gp_col_evidenz = Color.Lime
        gp_spe_superfi = 0.25
        gp_spe_scritic = 0.5
        gp_spe_sfiltre = 0.1
        gp_spe_strisce = 0.5
        gp_spe_evidenz = 1.0
        gp_dis_sfiltre = True
        gp_xscalacol = 0
        gp_yscalacol = 0
        gp_attivasca = False
        gp_hcoor_aut = True
        gp_hcoord = 0.1
        ' Results are cleared last, once the new inputs are in place, so no result from the
        ' previous model remains beside them.
        ModuloCalcoli.CancellaRisultati(True)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Empties the slope geometry and, when the drawing has a "Strati" layer, empties that layer
    ''' too. The layer is left as the active one afterwards. Vertex coordinates stay in the arrays,
    ''' and with the counts at 0 they are not read as strata.
    ''' </summary>
    Public Sub CancellaPendio(ByVal dis As ICadDisegno)

        ' Only the vertex counts of the strata in use are zeroed; slots at or above the old
        ' gp_numstra keep theirs.
        For indst As Integer = 0 To gp_numstra - 1
            gp_punstr(indst) = 0
        Next
        gp_numstra = 0
        If dis.Livelli.Contiene("Strati") = True Then
            dis.Livelli.Attiva("Strati")
            dis.SvuotaLivelloAttivo()
        End If
    End Sub

    ''' <summary>
    ''' Resets the loads around load 0. A lone load with gp_caratt(0) False ends the call at once.
    ''' Otherwise gp_caratt(0) is set to False, EliminaTipoCarico is called for the indices after 0
    ''' when there are several loads, and then the "Carichi" layer is emptied.
    ''' </summary>
    Public Sub CancellaCarichi(ByVal dis As ICadDisegno)
        'caso in cui c'è solo il carico 1 e non è variabile quindi non ho nulla da cancellare
        If (gp_numcar = 1 And gp_caratt(0) = False) Then
            Exit Sub
        End If
        ' se c'è solo il carico con indice 0 ed è variabile lo trasformo da carico variabile a caico permanente
        If (gp_numcar = 1 And gp_caratt(0) = True) Then
            gp_caratt(0) = False
            'se c'è più di 1 carico variabile cioè almeno uno dopo il carico 0
        ElseIf (gp_numcar > 1) Then
            For i As Integer = 0 To gp_numcar - 1
                If i = 0 Then
                    'caso del carico 0 variabile, lo trasformo in carico permanente
                    gp_caratt(0) = False
                Else
                    'caso di carico qualsiasi con indice diverso da 0, lo elimino
                    EliminaTipoCarico(i)
                End If
            Next
        End If
        ' The drawing is touched only on this path; the early exit above leaves the layer as it
        ' is. The layer stays active after being emptied.
        If dis.Livelli.Contiene("Carichi") Then
            dis.Livelli.Attiva("Carichi")
            dis.SvuotaLivelloAttivo()
        End If
    End Sub

    ''' <summary>
    ''' Removes placed anchor ind by decrementing gp_ntir and moving later entries of gp_xtir,
    ''' gp_ytir and gp_puntir one slot down. For example, with 3 anchors and ind = 0, entries 1 and
    ''' 2 move to 0 and 1 and gp_ntir becomes 2. ind must be below the count before the call, and
    ''' the old last slot is not cleared.
    ''' </summary>
    Public Sub CancellaTirante(ByVal ind As Integer)
        Dim i As Integer
        gp_ntir = gp_ntir - 1
        If gp_ntir > 0 Then
            For i = ind To gp_ntir - 1
                gp_xtir(i) = gp_xtir(i + 1)
                gp_ytir(i) = gp_ytir(i + 1)
                gp_puntir(i) = gp_puntir(i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes placed wall ind with the same count-and-shift scheme as CancellaTirante, over
    ''' gp_xmur, gp_ymur and gp_punmur.
    ''' </summary>
    Public Sub CancellaMuro(ByVal ind As Integer)

        Dim i As Integer
        gp_nmur = gp_nmur - 1
        If gp_nmur > 0 Then
            For i = ind To gp_nmur - 1
                gp_xmur(i) = gp_xmur(i + 1)
                gp_ymur(i) = gp_ymur(i + 1)
                gp_punmur(i) = gp_punmur(i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes placed step ind with the same count-and-shift scheme, over gp_xgra, gp_ygra and
    ''' gp_pungra.
    ''' </summary>
    Public Sub CancellaGradonatura(ByVal ind As Integer)
        Dim i As Integer
        gp_ngra = gp_ngra - 1
        If gp_ngra > 0 Then
            For i = ind To gp_ngra - 1
                gp_xgra(i) = gp_xgra(i + 1)
                gp_ygra(i) = gp_ygra(i + 1)
                gp_pungra(i) = gp_pungra(i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes placed reinforced-earth instance ind with the same count-and-shift scheme, over
    ''' gp_xter, gp_yter and gp_punter.
    ''' </summary>
    Public Sub CancellaTerrarinf(ByVal ind As Integer)
        Dim i As Integer
        gp_nter = gp_nter - 1
        If gp_nter > 0 Then
            For i = ind To gp_nter - 1
                gp_xter(i) = gp_xter(i + 1)
                gp_yter(i) = gp_yter(i + 1)
                gp_punter(i) = gp_punter(i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes placed backfill ind with the same count-and-shift scheme, over gp_xrin, gp_yrin and
    ''' gp_punrin.
    ''' </summary>
    Public Sub CancellaRinterro(ByVal ind As Integer)
        Dim i As Integer
        gp_nrin = gp_nrin - 1
        If gp_nrin > 0 Then
            For i = ind To gp_nrin - 1
                gp_xrin(i) = gp_xrin(i + 1)
                gp_yrin(i) = gp_yrin(i + 1)
                gp_punrin(i) = gp_punrin(i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes placed pile row ind with the same count-and-shift scheme, over gp_xpal, gp_ypal and
    ''' gp_punpal.
    ''' </summary>
    Public Sub CancellaPalificata(ByVal ind As Integer)
        Dim i As Integer
        gp_npal = gp_npal - 1
        If gp_npal > 0 Then
            For i = ind To gp_npal - 1
                gp_xpal(i) = gp_xpal(i + 1)
                gp_ypal(i) = gp_ypal(i + 1)
                gp_punpal(i) = gp_punpal(i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns a y on the strata outlines at abscissa xp. It visits each segment stratum by stratum
    ''' in vertex order, interpolates y at xp, and returns the first y above the value from
    ''' ModuleStrati.CalcolaMinY. The first qualifying hit wins, not the highest. If no segment
    ''' qualifies, the function ends without Return and yields the Double default 0.
    ''' </summary>
    Public Function TrovayCorretta(ByVal xp As Double) As Double
        Dim ys As Double, y2 As Double
        Dim i As Integer, j As Integer
        ys = ModuleStrati.CalcolaMinY
        'cerco le intesezzioni della retta da me trovata con tutte le altre polilinee
        For j = 0 To gp_numstra - 1
            ' i stops at gp_punstr(j) - 2, so i + 1 is the last vertex of the stratum at most.
            For i = 0 To gp_punstr(j) - 2
                ' xp must lie past one end of the segment and at or before the other, so the
                ' smaller-x end is excluded. The test works for segments drawn in either
                ' direction.
                If (xp > gp_xistra(i, j) And xp <= gp_xistra(i + 1, j)) Or ((xp > gp_xistra(i + 1, j) And xp <= gp_xistra(i, j))) Then
                    If gp_yistra(i, j) > gp_yistra(i + 1, j) Then
                        ' Interpolates from the higher point when the segment falls. On demo
                        ' segment (20,15)-(40,5) with xp = 30: y2 = 15 - (30 - 20) * (10 / 20) =
                        ' 10.
                        y2 = gp_yistra(i, j) - ((xp - gp_xistra(i, j)) * ((gp_yistra(i, j) - gp_yistra(i + 1, j)) / (gp_xistra(i + 1, j) - gp_xistra(i, j))))
                    ElseIf gp_yistra(i, j) < gp_yistra(i + 1, j) Then
                        ' Measures from point i + 1 when it is the higher one. On demo segment
                        ' (40,5)-(30,8) with xp = 35: y2 = 8 - (30 - 35) * (3 / -10) = 6.5.
                        y2 = gp_yistra(i + 1, j) - ((gp_xistra(i + 1, j) - xp) * ((gp_yistra(i + 1, j) - gp_yistra(i, j)) / (gp_xistra(i + 1, j) - gp_xistra(i, j))))
                    ElseIf gp_yistra(i, j) = gp_yistra(i + 1, j) Then
                        y2 = gp_yistra(i, j)
                    End If
                    ' Only values above the CalcolaMinY result are accepted; otherwise the scan
                    ' continues with the next segment.
                    If y2 > ys Then
                        Return y2
                    End If
                ElseIf xp = gp_xistra(i, j) And xp = gp_xistra(i + 1, j) Then
                    y2 = gp_yistra(i, j)
                    If y2 > ys Then
                        Return y2
                    End If
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Loads the partial coefficients for ntc_appro. The two fixed tables differ only in
    ''' ntc_gammac, ntc_gammafi, ntc_gammacu, ntc_gamvar and ntc_gammar (1.25, 1.25, 1.4, 1.3, 1.1
    ''' against all 1.0). Every field from ntc_gammaa on is identical in both. For any other
    ''' approach nothing is written, so the current values are kept.
    ''' </summary>
    Public Sub GeneraCoefficientiNTC08()
        ' APPROCCIO 1, COMBINAZIONE 2.
        If ntc_appro = ApprocciNTC.appr1comb2 Then
            ntc_gammac = 1.25
            ntc_gammafi = 1.25
            ntc_gammacu = 1.4
            ntc_gammag = 1.0
            ntc_gamper = 1.0
            ntc_gamvar = 1.3
            ntc_gampers = 1.0
            ntc_gamvars = 1.0
            ntc_gammar = 1.1
            ntc_gammaa = 1.2
            ntc_csia = 1.8
            ntc_gammap = 1.6
            ntc_csip = 1.7
            ntc_gammatpo = 2.5
            ntc_gammatds = 1.5
            ntc_gammatrt = 1.5
            ntc_gammamsc = 1.0
            ntc_gammamcp = 1.0
            ntc_gammammr = 1.0

            ' APPROCCIO applicazioni numeriche.
        ElseIf ntc_appro = ApprocciNTC.apprApplic Then
            ntc_gammac = 1.0
            ntc_gammafi = 1.0
            ntc_gammacu = 1.0
            ntc_gammag = 1.0
            ntc_gamper = 1.0
            ntc_gamvar = 1.0
            ntc_gampers = 1.0
            ntc_gamvars = 1.0
            ntc_gammar = 1.0
            ntc_gammaa = 1.2
            ntc_csia = 1.8
            ntc_gammap = 1.6
            ntc_csip = 1.7
            ntc_gammatpo = 2.5
            ntc_gammatds = 1.5
            ntc_gammatrt = 1.5
            ntc_gammamsc = 1.0
            ntc_gammamcp = 1.0
            ntc_gammammr = 1.0
        End If
    End Sub

#Region "Menu Dati Generali"

#End Region

#Region "Finestra Geotecnica"

    ''' <summary>
    ''' Inserts a soil type at position ind. The count grows, entries from ind upward move up one
    ''' slot, and slot ind becomes a copy of its predecessor or, at ind = 0, fixed defaults.
    ''' Example: with 4 soils and ind = 2, gp_numter becomes 5, slots 3 and 2 are copied to 4 and 3,
    ''' and slot 2 then copies slot 1.
    ''' </summary>
    Public Sub AggiungiTipoTerreno(ByVal ind As Integer)
        Dim i As Integer
        gp_numter = gp_numter + 1
        ' Copying runs downward so each entry is read before it is overwritten; an upward loop
        ' would spread one entry into every later slot.
        For i = gp_numter - 1 To ind + 1 Step -1
            gp_nomter(i) = gp_nomter(i - 1)
            gp_colore(i) = gp_colore(i - 1)
            gp_punret(i) = gp_punret(i - 1)
            gp_pessec(i) = gp_pessec(i - 1)
            gp_pessat(i) = gp_pessat(i - 1)
            gp_coesio(i) = gp_coesio(i - 1)
            gp_angatt(i) = gp_angatt(i - 1)
            gp_rtnond(i) = gp_rtnond(i - 1)
            gp_legter(i) = gp_legter(i - 1)
        Next
        ' Appending at ind equal to the old count makes the shift loop run zero times, so only
        ' this fill happens.
        If ind > 0 Then
            ' Nomi terreni [NomTer()].
            gp_nomter(ind) = gp_nomter(ind - 1)
            gp_colore(ind) = gp_colore(ind - 1)
            gp_punret(ind) = gp_punret(ind - 1)
            gp_pessec(ind) = gp_pessec(ind - 1)
            gp_pessat(ind) = gp_pessat(ind - 1)
            gp_coesio(ind) = gp_coesio(ind - 1)
            gp_angatt(ind) = gp_angatt(ind - 1)
            gp_rtnond(ind) = gp_rtnond(ind - 1)
            gp_legter(ind) = gp_legter(ind - 1)
        Else
            ' Nomi terreni [NomTer()].
            gp_nomter(ind) = "Terreno 0"
            gp_colore(ind) = Color.Aqua
            gp_punret(ind) = 0
            gp_pessec(ind) = 18.0
            gp_pessat(ind) = 20.0
            gp_coesio(ind) = 0.1
            gp_angatt(ind) = 24.0
            gp_rtnond(ind) = 0.8
            gp_legter(ind) = LeggeCostitutivaTerre.mohrcoul
        End If
    End Sub

    ''' <summary>
    ''' Removes soil type ind by moving later entries down one slot and decrementing gp_numter. For
    ''' example, with 4 soils and ind = 1, slots 2 and 3 move to 1 and 2.
    ''' </summary>
    Public Sub EliminaTipoTerreno(ByVal ind As Integer)
        Dim i As Integer
        gp_numter = gp_numter - 1
        For i = ind To gp_numter - 1
            gp_nomter(i) = gp_nomter(i + 1)
            gp_colore(i) = gp_colore(i + 1)
            gp_punret(i) = gp_punret(i + 1)
            gp_pessec(i) = gp_pessec(i + 1)
            gp_pessat(i) = gp_pessat(i + 1)
            gp_coesio(i) = gp_coesio(i + 1)
            gp_angatt(i) = gp_angatt(i + 1)
            gp_rtnond(i) = gp_rtnond(i + 1)
            gp_legter(i) = gp_legter(i + 1)
        Next
    End Sub

#End Region

#Region "Finestra Carichi"

    ''' <summary>
    ''' Inserts a load at ind with the same downward shift as AggiungiTipoTerreno, over fifteen load
    ''' arrays. At ind = 0 the new load gets fixed defaults named "Carico 0".
    ''' </summary>
    Public Sub AggiungiTipoCarico(ByVal ind As Integer)
        Dim i As Integer
        gp_numcar = gp_numcar + 1
        For i = gp_numcar - 1 To ind + 1 Step -1
            gp_nomcar(i) = gp_nomcar(i - 1)
            gp_colcar(i) = gp_colcar(i - 1)
            gp_caratt(i) = gp_caratt(i - 1)
            gp_tipcar(i) = gp_tipcar(i - 1)
            gp_durcar(i) = gp_durcar(i - 1)
            gp_xinizi(i) = gp_xinizi(i - 1)
            gp_xfinal(i) = gp_xfinal(i - 1)
            gp_qinizi(i) = gp_qinizi(i - 1)
            gp_qfinal(i) = gp_qfinal(i - 1)
            gp_inserx(i) = gp_inserx(i - 1)
            gp_insery(i) = gp_insery(i - 1)
            gp_yinizi(i) = gp_yinizi(i - 1)
            gp_yfinal(i) = gp_yfinal(i - 1)
            gp_dircar(i) = gp_dircar(i - 1)
            gp_inccar(i) = gp_inccar(i - 1)
        Next
        If ind > 0 Then
            ' Nomi carichi [NomCar()].
            gp_nomcar(ind) = String.Format("Carico {0}", ind + 1)
            gp_colcar(ind) = gp_colcar(ind - 1)
            gp_caratt(ind) = gp_caratt(ind - 1)
            gp_tipcar(ind) = gp_tipcar(ind - 1)
            gp_durcar(ind) = gp_durcar(ind - 1)
            gp_xinizi(ind) = gp_xinizi(ind - 1)
            gp_xfinal(ind) = gp_xfinal(ind - 1)
            gp_qinizi(ind) = gp_qinizi(ind - 1)
            gp_qfinal(ind) = gp_qfinal(ind - 1)
            gp_inserx(ind) = gp_inserx(ind - 1)
            gp_insery(ind) = gp_insery(ind - 1)
            gp_yinizi(ind) = gp_yinizi(ind - 1)
            gp_yfinal(ind) = gp_yfinal(ind - 1)
            gp_dircar(ind) = gp_dircar(ind - 1)
            gp_inccar(ind) = gp_inccar(ind - 1)
        Else
            ' Carichi [NomCar(), CarAtt(), XIniCar(), XFinCar(), QIniCar(), QFinCar(), TipCar(), DurCar(), InsCar(), YIniCar(), YFinCar(), ColCar(), DirCar(), IncCar()].
            gp_nomcar(ind) = "Carico 0"
            gp_colcar(ind) = Color.Coral
            gp_caratt(ind) = False
            gp_tipcar(ind) = 0
            gp_durcar(ind) = DurataCarico.permanente
            gp_xinizi(ind) = 10.0
            gp_xfinal(ind) = 20.0
            gp_qinizi(ind) = 1.0
            gp_qfinal(ind) = 1.0
            gp_inserx(ind) = 0
            gp_insery(ind) = 0
            gp_yinizi(ind) = 50.0
            gp_yfinal(ind) = 50.0
            gp_dircar(ind) = DirezCarico.verticale
            gp_inccar(ind) = 30.0
        End If
    End Sub

    ''' <summary>
    ''' Removes load ind by moving the fifteen load arrays down one slot and decrementing gp_numcar.
    ''' CancellaCarichi calls it for the indices after 0.
    ''' </summary>
    Public Sub EliminaTipoCarico(ByVal ind As Integer)
        Dim i As Integer
        gp_numcar = gp_numcar - 1
        For i = ind To gp_numcar - 1
            gp_nomcar(i) = gp_nomcar(i + 1)
            gp_colcar(i) = gp_colcar(i + 1)
            gp_caratt(i) = gp_caratt(i + 1)
            gp_tipcar(i) = gp_tipcar(i + 1)
            gp_durcar(i) = gp_durcar(i + 1)
            gp_xinizi(i) = gp_xinizi(i + 1)
            gp_xfinal(i) = gp_xfinal(i + 1)
            gp_qinizi(i) = gp_qinizi(i + 1)
            gp_qfinal(i) = gp_qfinal(i + 1)
            gp_inserx(i) = gp_inserx(i + 1)
            gp_insery(i) = gp_insery(i + 1)
            gp_yinizi(i) = gp_yinizi(i + 1)
            gp_yfinal(i) = gp_yfinal(i + 1)
            gp_dircar(i) = gp_dircar(i + 1)
            gp_inccar(i) = gp_inccar(i + 1)
        Next
    End Sub

#End Region

#Region "Finestra Opere di stabilizzazione"

    ''' <summary>
    ''' Inserts a wall type at ind with the same shift-and-fill scheme, over thirteen arrays. The
    ''' ind = 0 defaults differ from the demo values, for example height 6.0 here against 5.0 in
    ''' GeneraDatiEsempio.
    ''' </summary>
    Public Sub AggiungiTipoMuro(ByVal ind As Integer)
        Dim i As Integer
        gp_murnum = gp_murnum + 1
        For i = gp_murnum - 1 To ind + 1 Step -1
            gp_murnom(i) = gp_murnom(i - 1)
            gp_muralt(i) = gp_muralt(i - 1)
            gp_murbas(i) = gp_murbas(i - 1)
            gp_murmon(i) = gp_murmon(i - 1)
            gp_murval(i) = gp_murval(i - 1)
            gp_suoalt(i) = gp_suoalt(i - 1)
            gp_suomon(i) = gp_suomon(i - 1)
            gp_suoval(i) = gp_suoval(i - 1)
            gp_murpes(i) = gp_murpes(i - 1)
            gp_murcoe(i) = gp_murcoe(i - 1)
            gp_muratt(i) = gp_muratt(i - 1)
            gp_murinc(i) = gp_murinc(i - 1)
            gp_murcol(i) = gp_murcol(i - 1)
        Next
        If ind > 0 Then
            ' Nomi dei muri [NomMur()].
            gp_murnom(ind) = gp_murnom(ind - 1)
            gp_muralt(ind) = gp_muralt(ind - 1)
            gp_murbas(ind) = gp_murbas(ind - 1)
            gp_murmon(ind) = gp_murmon(ind - 1)
            gp_murval(ind) = gp_murval(ind - 1)
            gp_suoalt(ind) = gp_suoalt(ind - 1)
            gp_suomon(ind) = gp_suomon(ind - 1)
            gp_suoval(ind) = gp_suoval(ind - 1)
            gp_murpes(ind) = gp_murpes(ind - 1)
            gp_murcoe(ind) = gp_murcoe(ind - 1)
            gp_muratt(ind) = gp_muratt(ind - 1)
            gp_murinc(ind) = gp_murinc(ind - 1)
            gp_murcol(ind) = gp_murcol(ind - 1)
        Else
            ' Nomi dei muri [NomMur()].
            gp_murnom(ind) = "Muro 0"
            gp_muralt(ind) = 6.0
            gp_murbas(ind) = 2.5
            gp_murmon(ind) = 0.0
            gp_murval(ind) = 5.0
            gp_suoalt(ind) = 1.0
            gp_suomon(ind) = 0.0
            gp_suoval(ind) = 0.4
            gp_murpes(ind) = 0.0025
            gp_murcoe(ind) = 0.1
            gp_muratt(ind) = 0.75
            gp_murinc(ind) = 10.0
            gp_murcol(ind) = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Removes wall type ind by moving the thirteen wall-type arrays down one slot.
    ''' </summary>
    Public Sub EliminaTipoMuro(ByVal ind As Integer)
        Dim i As Integer
        gp_murnum = gp_murnum - 1
        For i = ind To gp_murnum - 1
            gp_murnom(i) = gp_murnom(i + 1)
            gp_muralt(i) = gp_muralt(i + 1)
            gp_murbas(i) = gp_murbas(i + 1)
            gp_murmon(i) = gp_murmon(i + 1)
            gp_murval(i) = gp_murval(i + 1)
            gp_suoalt(i) = gp_suoalt(i + 1)
            gp_suomon(i) = gp_suomon(i + 1)
            gp_suoval(i) = gp_suoval(i + 1)
            gp_murpes(i) = gp_murpes(i + 1)
            gp_murcoe(i) = gp_murcoe(i + 1)
            gp_muratt(i) = gp_muratt(i + 1)
            gp_murinc(i) = gp_murinc(i + 1)
            gp_murcol(i) = gp_murcol(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Inserts an anchor type at ind with the same shift-and-fill scheme, over sixteen arrays. At
    ''' ind = 0 only part of the fields receive defaults.
    ''' </summary>
    Public Sub AggiungiTipoTirante(ByVal ind As Integer)
        Dim i As Integer
        'contatore di tipi di tiranti
        gp_tirnum = gp_tirnum + 1
        For i = gp_tirnum - 1 To ind + 1 Step -1
            gp_tirnom(i) = gp_tirnom(i - 1)
            gp_tirlib(i) = gp_tirlib(i - 1)
            gp_tirsig(i) = gp_tirsig(i - 1)
            gp_tirinc(i) = gp_tirinc(i - 1)
            gp_tirint(i) = gp_tirint(i - 1)
            gp_tirare(i) = gp_tirare(i - 1)
            gp_tirdia(i) = gp_tirdia(i - 1)
            gp_tirtir(i) = gp_tirtir(i - 1)
            gp_tirtes(i) = gp_tirtes(i - 1)
            gp_tirini(i) = gp_tirini(i - 1)
            gp_tirter(i) = gp_tirter(i - 1)
            gp_tirspt(i) = gp_tirspt(i - 1)
            gp_tirpl(i) = gp_tirpl(i - 1)
            gp_tirest(i) = gp_tirest(i - 1)
            gp_tir_sptpl(i) = gp_tir_sptpl(i - 1)
            gp_tircol(i) = gp_tircol(i - 1)
        Next
        'mi ritrovo il Tirante indicizzato con indice = indice_aggiunta
        If ind > 0 Then
            ' Nomi tiranti [NomTir()].
            gp_tirnom(ind) = gp_tirnom(ind - 1)
            gp_tirlib(ind) = gp_tirlib(ind - 1)
            gp_tirsig(ind) = gp_tirsig(ind - 1)
            gp_tirinc(ind) = gp_tirinc(ind - 1)
            gp_tirint(ind) = gp_tirint(ind - 1)
            gp_tirare(ind) = gp_tirare(ind - 1)
            gp_tirdia(ind) = gp_tirdia(ind - 1)
            gp_tirtir(ind) = gp_tirtir(ind - 1)
            gp_tirtes(ind) = gp_tirtes(ind - 1)
            gp_tirini(ind) = gp_tirini(ind - 1)
            gp_tirter(ind) = gp_tirter(ind - 1)
            gp_tirspt(ind) = gp_tirspt(ind - 1)
            gp_tirpl(ind) = gp_tirpl(ind - 1)
            gp_tirest(ind) = gp_tirest(ind - 1)
            gp_tir_sptpl(ind) = gp_tir_sptpl(ind - 1)
            gp_tircol(ind) = gp_tircol(ind - 1)
        Else
            ' Nomi tiranti [NomTir()].
            gp_tirnom(ind) = "Tirante 0"
            gp_tirlib(ind) = 7.0
            gp_tirsig(ind) = 5.0
            gp_tirinc(ind) = 20.0
            gp_tirint(ind) = 1.0
            gp_tirare(ind) = 0.028
            gp_tirdia(i) = 0.5
            ' The default is 0.7 * 16000 = 11200.
            gp_tirtir(ind) = 0.7 * 16000.0
            gp_tircol(ind) = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Removes anchor type ind by moving the sixteen anchor-type arrays down one slot.
    ''' </summary>
    Public Sub EliminaTipoTirante(ByVal ind As Integer)
        Dim i As Integer
        gp_tirnum = gp_tirnum - 1
        For i = ind To gp_tirnum - 1
            gp_tirnom(i) = gp_tirnom(i + 1)
            gp_tirlib(i) = gp_tirlib(i + 1)
            gp_tirsig(i) = gp_tirsig(i + 1)
            gp_tirinc(i) = gp_tirinc(i + 1)
            gp_tirint(i) = gp_tirint(i + 1)
            gp_tirare(i) = gp_tirare(i + 1)
            gp_tirdia(i) = gp_tirdia(i + 1)
            gp_tirtir(i) = gp_tirtir(i + 1)
            gp_tirtes(i) = gp_tirtes(i + 1)
            gp_tirini(i) = gp_tirini(i + 1)
            gp_tirter(i) = gp_tirter(i + 1)
            gp_tirspt(i) = gp_tirspt(i + 1)
            gp_tirpl(i) = gp_tirpl(i + 1)
            gp_tirest(i) = gp_tirest(i + 1)
            gp_tir_sptpl(i) = gp_tir_sptpl(i + 1)
            gp_tircol(i) = gp_tircol(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Inserts a step type at ind with the same shift-and-fill scheme over the gp_gra* type arrays.
    ''' </summary>
    Public Sub AggiungiTipoGradone(ByVal ind As Integer)
        Dim i As Integer
        gp_granum = gp_granum + 1
        For i = gp_granum - 1 To ind + 1 Step -1
            gp_granom(i) = gp_granom(i - 1)
            gp_grainc(i) = gp_grainc(i - 1)
            gp_grangr(i) = gp_grangr(i - 1)
            gp_grahgr(i) = gp_grahgr(i - 1)
            gp_graxgr(i) = gp_graxgr(i - 1)
            gp_grainc(i) = gp_grainc(i - 1)
            gp_gracoe(i) = gp_gracoe(i - 1)
            gp_graatt(i) = gp_graatt(i - 1)
            gp_grasat(i) = gp_grasat(i - 1)
            gp_grapes(i) = gp_grapes(i - 1)
            gp_gracol(i) = gp_gracol(i - 1)
        Next
        If ind > 0 Then
            ' Nomi carichi [NomCar()].
            gp_granom(ind) = gp_granom(ind - 1)
            gp_grainc(ind) = gp_grainc(ind - 1)
            gp_grangr(ind) = gp_grangr(ind - 1)
            gp_grahgr(ind) = gp_grahgr(ind - 1)
            gp_graxgr(ind) = gp_graxgr(ind - 1)
            gp_grainc(ind) = gp_grainc(ind - 1)
            gp_gracoe(ind) = gp_gracoe(ind - 1)
            gp_graatt(ind) = gp_graatt(ind - 1)
            gp_grasat(ind) = gp_grasat(ind - 1)
            gp_grapes(ind) = gp_grapes(ind - 1)
            gp_gracol(ind) = gp_gracol(ind - 1)
        Else
            ' Nomi dei gradoni [NomGra()].
            gp_granom(ind) = "Gradone 0"
            gp_grainc(i) = 0.0
            gp_grangr(ind) = 3
            gp_grahgr(ind) = 2.0
            gp_graxgr(ind) = 2.0
            gp_grainc(ind) = 0.0
            gp_gracoe(ind) = 1.0
            gp_graatt(ind) = 30.0
            gp_grasat(ind) = 0.0025
            gp_grapes(ind) = 0.0025
            gp_gracol(ind) = Color.Silver
        End If

    End Sub

    ''' <summary>
    ''' Removes step type ind by moving the gp_gra* type arrays down one slot.
    ''' </summary>
    Public Sub EliminaTipoGradone(ByVal ind As Integer)
        Dim i As Integer
        gp_granum = gp_granum - 1
        For i = ind To gp_granum - 1
            gp_granom(i) = gp_granom(i + 1)
            gp_grainc(i) = gp_grainc(i + 1)
            gp_grangr(i) = gp_grangr(i + 1)
            gp_grahgr(i) = gp_grahgr(i + 1)
            gp_graxgr(i) = gp_graxgr(i + 1)
            gp_grainc(i) = gp_grainc(i + 1)
            gp_gracoe(i) = gp_gracoe(i + 1)
            gp_graatt(i) = gp_graatt(i + 1)
            gp_grasat(i) = gp_grasat(i + 1)
            gp_grapes(i) = gp_grapes(i + 1)
            gp_gracol(i) = gp_gracol(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Inserts a reinforced-earth type at ind, shifting all 24 arrays. The ind = 0 branch sets only
    ''' name, type, gp_ternel, gp_terint, gp_tertra, gp_terftr and colour. The remaining fields of
    ''' slot 0 keep the values that slot 0 already held, which the shift has also copied to slot 1.
    ''' </summary>
    Public Sub AggiungiTipoTerra(ByVal ind As Integer)
        Dim i As Integer
        gp_ternum = gp_ternum + 1
        For i = gp_ternum - 1 To ind + 1 Step -1
            gp_ternom(i) = gp_ternom(i - 1)
            gp_tertip(i) = gp_tertip(i - 1)
            gp_ternel(i) = gp_ternel(i - 1)
            gp_terint(i) = gp_terint(i - 1)
            gp_tertra(i) = gp_tertra(i - 1)
            gp_terftr(i) = gp_terftr(i - 1)
            gp_terinc(i) = gp_terinc(i - 1)
            gp_terlun(i) = gp_terlun(i - 1)
            gp_tercpo(i) = gp_tercpo(i - 1)
            gp_tercds(i) = gp_tercds(i - 1)
            gp_teralf(i) = gp_teralf(i - 1)
            gp_tercoe(i) = gp_tercoe(i - 1)
            gp_terang(i) = gp_terang(i - 1)
            gp_terpes(i) = gp_terpes(i - 1)
            gp_terris(i) = gp_terris(i - 1)
            gp_tescoe(i) = gp_tescoe(i - 1)
            gp_tesang(i) = gp_tesang(i - 1)
            gp_tespes(i) = gp_tespes(i - 1)
            gp_tefcoe(i) = gp_tefcoe(i - 1)
            gp_tefang(i) = gp_tefang(i - 1)
            gp_tefpes(i) = gp_tefpes(i - 1)
            gp_teqvc(i) = gp_teqvc(i - 1)
            gp_teqdc(i) = gp_teqdc(i - 1)
            gp_tercol(i) = gp_tercol(i - 1)
        Next
        If ind > 0 Then
            ' Nomi delle terre rinforzate [NomTer()].
            gp_ternom(ind) = gp_ternom(ind - 1)
            gp_tertip(ind) = gp_tertip(ind - 1)
            gp_ternel(ind) = gp_ternel(ind - 1)
            gp_terint(ind) = gp_terint(ind - 1)
            gp_tertra(ind) = gp_tertra(ind - 1)
            gp_terftr(ind) = gp_terftr(ind - 1)
            gp_terinc(ind) = gp_terinc(ind - 1)
            gp_terlun(ind) = gp_terlun(ind - 1)
            gp_tercpo(ind) = gp_tercpo(ind - 1)
            gp_tercds(ind) = gp_tercds(ind - 1)
            gp_teralf(ind) = gp_teralf(ind - 1)
            gp_tercoe(ind) = gp_tercoe(ind - 1)
            gp_terang(ind) = gp_terang(ind - 1)
            gp_terpes(ind) = gp_terpes(ind - 1)
            gp_terris(ind) = gp_terris(ind - 1)
            gp_tescoe(ind) = gp_tescoe(ind - 1)
            gp_tesang(ind) = gp_tesang(ind - 1)
            gp_tespes(ind) = gp_tespes(ind - 1)
            gp_tefcoe(ind) = gp_tefcoe(ind - 1)
            gp_tefang(ind) = gp_tefang(ind - 1)
            gp_tefpes(ind) = gp_tefpes(ind - 1)
            gp_teqvc(ind) = gp_teqvc(ind - 1)
            gp_teqdc(ind) = gp_teqdc(ind - 1)
            gp_tercol(ind) = gp_tercol(ind - 1)
        Else
            ' Nomi delle terre rinforzate [NomTer()].
            gp_ternom(ind) = "Terra rinforzata 0"
            gp_tertip(ind) = TerraRinforzata.geogriglie
            gp_ternel(ind) = 5
            gp_terint(ind) = 1.0
            gp_tertra(ind) = 40.0
            gp_terftr(ind) = 2.5
            gp_tercol(ind) = Color.Gold
        End If

    End Sub

    ''' <summary>
    ''' Removes reinforced-earth type ind by moving all 24 type arrays down one slot.
    ''' </summary>
    Public Sub EliminaTipoTerra(ByVal ind As Integer)
        Dim i As Integer
        gp_ternum = gp_ternum - 1
        For i = ind To gp_ternum - 1
            gp_ternom(i) = gp_ternom(i + 1)
            gp_tertip(i) = gp_tertip(i + 1)
            gp_ternel(i) = gp_ternel(i + 1)
            gp_terint(i) = gp_terint(i + 1)
            gp_tertra(i) = gp_tertra(i + 1)
            gp_terftr(i) = gp_terftr(i + 1)
            gp_terinc(i) = gp_terinc(i + 1)
            gp_terlun(i) = gp_terlun(i + 1)
            gp_tercpo(i) = gp_tercpo(i + 1)
            gp_tercds(i) = gp_tercds(i + 1)
            gp_teralf(i) = gp_teralf(i + 1)
            gp_tercoe(i) = gp_tercoe(i + 1)
            gp_terang(i) = gp_terang(i + 1)
            gp_terpes(i) = gp_terpes(i + 1)
            gp_terris(i) = gp_terris(i + 1)
            gp_tescoe(i) = gp_tescoe(i + 1)
            gp_tesang(i) = gp_tesang(i + 1)
            gp_tespes(i) = gp_tespes(i + 1)
            gp_tefcoe(i) = gp_tefcoe(i + 1)
            gp_tefang(i) = gp_tefang(i + 1)
            gp_tefpes(i) = gp_tefpes(i + 1)
            gp_teqvc(i) = gp_teqvc(i + 1)
            gp_teqdc(i) = gp_teqdc(i + 1)
            gp_tercol(i) = gp_tercol(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Inserts a backfill type at ind, shifting twelve arrays. The ind = 0 branch leaves gp_rincoe,
    ''' gp_rinatt and gp_rinsat with the values slot 0 already held.
    ''' </summary>
    Public Sub AggiungiTipoRinterro(ByVal ind As Integer)
        Dim i As Integer
        gp_rinnum = gp_rinnum + 1
        For i = gp_rinnum - 1 To ind + 1 Step -1
            gp_rinnom(i) = gp_rinnom(i - 1)
            gp_rinimo(i) = gp_rinimo(i - 1)
            gp_riniva(i) = gp_riniva(i - 1)
            gp_riniba(i) = gp_riniba(i - 1)
            gp_riniso(i) = gp_riniso(i - 1)
            gp_rinbas(i) = gp_rinbas(i - 1)
            gp_rinalt(i) = gp_rinalt(i - 1)
            gp_rincoe(i) = gp_rincoe(i - 1)
            gp_rinatt(i) = gp_rinatt(i - 1)
            gp_rinsat(i) = gp_rinsat(i - 1)
            gp_rinpes(i) = gp_rinpes(i - 1)
            gp_rincol(i) = gp_rincol(i - 1)
        Next
        If ind > 0 Then
            ' Nomi delle rinterri [NomRin()].
            gp_rinnom(ind) = gp_rinnom(ind - 1)
            gp_rinimo(ind) = gp_rinimo(ind - 1)
            gp_riniva(ind) = gp_riniva(ind - 1)
            gp_riniba(ind) = gp_riniba(ind - 1)
            gp_riniso(ind) = gp_riniso(ind - 1)
            gp_rinbas(ind) = gp_rinbas(ind - 1)
            gp_rinalt(ind) = gp_rinalt(ind - 1)
            gp_rincoe(ind) = gp_rincoe(ind - 1)
            gp_rinatt(ind) = gp_rinatt(ind - 1)
            gp_rinsat(ind) = gp_rinsat(ind - 1)
            gp_rinpes(ind) = gp_rinpes(ind - 1)
            gp_rincol(ind) = gp_rincol(ind - 1)
        Else
            ' Nomi delle rinterri [NomRin()].
            gp_rinnom(ind) = "Rinterro 0"
            gp_rinimo(ind) = 10.0
            gp_riniva(ind) = 10.0
            gp_riniba(ind) = 5.0
            gp_riniso(ind) = 0.0
            gp_rinbas(ind) = 5.0
            gp_rinalt(ind) = 3.0
            gp_rinpes(ind) = 0.002
            gp_rincol(ind) = Color.Yellow
        End If

    End Sub

    ''' <summary>
    ''' Removes backfill type ind by moving the twelve backfill arrays down one slot.
    ''' </summary>
    Public Sub EliminaTipoRinterro(ByVal ind As Integer)
        Dim i As Integer
        gp_rinnum = gp_rinnum - 1
        For i = ind To gp_rinnum - 1
            gp_rinnom(i) = gp_rinnom(i + 1)
            gp_rinimo(i) = gp_rinimo(i + 1)
            gp_riniva(i) = gp_riniva(i + 1)
            gp_riniba(i) = gp_riniba(i + 1)
            gp_riniso(i) = gp_riniso(i + 1)
            gp_rinbas(i) = gp_rinbas(i + 1)
            gp_rinalt(i) = gp_rinalt(i + 1)
            gp_rincoe(i) = gp_rincoe(i + 1)
            gp_rinatt(i) = gp_rinatt(i + 1)
            gp_rinsat(i) = gp_rinsat(i + 1)
            gp_rinpes(i) = gp_rinpes(i + 1)
            gp_rincol(i) = gp_rincol(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Inserts a pile-row type at ind, shifting twelve arrays. The ind = 0 branch leaves gp_palpes
    ''' with the value slot 0 already held.
    ''' </summary>
    Public Sub AggiungiTipoPalificata(ByVal ind As Integer)
        Dim i As Integer
        gp_palnum = gp_palnum + 1
        For i = gp_palnum - 1 To ind + 1 Step -1
            gp_palnom(i) = gp_palnom(i - 1)
            gp_pallun(i) = gp_pallun(i - 1)
            gp_paldia(i) = gp_paldia(i - 1)
            gp_palint(i) = gp_palint(i - 1)
            gp_palpes(i) = gp_palpes(i - 1)
            gp_palcoe(i) = gp_palcoe(i - 1)
            gp_palatt(i) = gp_palatt(i - 1)
            gp_palcol(i) = gp_palcol(i - 1)
            gp_rsmomu(i) = gp_rsmomu(i - 1)
            gp_rsmomv(i) = gp_rsmomv(i - 1)
            gp_rstagu(i) = gp_rstagu(i - 1)
            gp_rstagv(i) = gp_rstagv(i - 1)
        Next
        If ind > 0 Then
            ' Nomi delle palificate [NomPal()].
            gp_palnom(ind) = gp_palnom(ind - 1)
            gp_pallun(ind) = gp_pallun(ind - 1)
            gp_paldia(ind) = gp_paldia(ind - 1)
            gp_palint(ind) = gp_palint(ind - 1)
            gp_palpes(ind) = gp_palpes(ind - 1)
            gp_palcoe(ind) = gp_palcoe(ind - 1)
            gp_palatt(ind) = gp_palatt(ind - 1)
            gp_palcol(ind) = gp_palcol(ind - 1)
            gp_rsmomu(ind) = gp_rsmomu(ind - 1)
            gp_rsmomv(ind) = gp_rsmomv(ind - 1)
            gp_rstagu(ind) = gp_rstagu(ind - 1)
            gp_rstagv(ind) = gp_rstagv(ind - 1)
        Else
            ' Caratteristiche delle palificate [NomPal(), LunPal(), DiaPal(), IntPal(),  PesPal(), CoePal(), AttPal(), ColPal, RsMoMu(ind), RsMoMv(ind), RsTaGu(ind), RsTaGv(ind)].
            gp_palnom(ind) = "Palificata 0"
            gp_pallun(ind) = 8.0
            gp_paldia(ind) = 0.6
            gp_palint(ind) = 1.5
            gp_palcoe(ind) = 0.3
            gp_palatt(ind) = 26.0
            gp_palcol(ind) = Color.MediumPurple
            gp_rsmomu(ind) = 0
            gp_rsmomv(ind) = 0.0
            gp_rstagu(ind) = 0
            gp_rstagv(ind) = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Removes pile-row type ind by moving the twelve pile-row arrays down one slot.
    ''' </summary>
    Public Sub EliminaTipoPalificata(ByVal ind As Integer)
        Dim i As Integer
        gp_palnum = gp_palnum - 1
        For i = ind To gp_palnum - 1
            gp_palnom(i) = gp_palnom(i + 1)
            gp_pallun(i) = gp_pallun(i + 1)
            gp_paldia(i) = gp_paldia(i + 1)
            gp_palint(i) = gp_palint(i + 1)
            gp_palpes(i) = gp_palpes(i + 1)
            gp_palcoe(i) = gp_palcoe(i + 1)
            gp_palatt(i) = gp_palatt(i + 1)
            gp_palcol(i) = gp_palcol(i + 1)
            gp_rsmomu(i) = gp_rsmomu(i + 1)
            gp_rsmomv(i) = gp_rsmomv(i + 1)
            gp_rstagu(i) = gp_rstagu(i + 1)
            gp_rstagv(i) = gp_rstagv(i + 1)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Counts placed walls whose gp_punmur entry equals itm. Only the first gp_nmur entries are
    ''' scanned, so stale slots past the count are not counted.
    ''' </summary>
    Public Function ContaMuriDiUnTipo(ByVal itm As Integer) As Integer
        Dim i As Integer
        Dim nm As Integer
        nm = 0
        For i = 0 To gp_nmur - 1
            If gp_punmur(i) = itm Then nm = nm + 1
        Next
        Return nm
    End Function

    ''' <summary>
    ''' Counts placed steps whose gp_pungra entry equals itg, scanning the first gp_ngra entries.
    ''' </summary>
    Public Function ContaGradonatureDiUnTipo(ByVal itg As Integer) As Integer
        Dim i As Integer
        Dim ng As Integer
        ng = 0
        For i = 0 To gp_ngra - 1
            If gp_pungra(i) = itg Then ng = ng + 1
        Next
        Return ng
    End Function

    ''' <summary>
    ''' Counts placed anchors whose gp_puntir entry equals itt, scanning the first gp_ntir entries.
    ''' </summary>
    Public Function ContaTirantiDiUnTipo(ByVal itt As Integer) As Integer
        Dim i As Integer
        Dim nt As Integer
        nt = 0
        For i = 0 To gp_ntir - 1
            If gp_puntir(i) = itt Then nt = nt + 1
        Next
        Return nt
    End Function

    ''' <summary>
    ''' Counts placed reinforced-earth instances whose gp_punter entry equals itr, scanning the
    ''' first gp_nter entries.
    ''' </summary>
    Public Function ContaTerreDiUnTipo(ByVal itr As Integer) As Integer
        Dim i As Integer
        Dim nr As Integer
        nr = 0
        For i = 0 To gp_nter - 1
            If gp_punter(i) = itr Then nr = nr + 1
        Next
        Return nr
    End Function

    ''' <summary>
    ''' Counts placed backfills whose gp_punrin entry equals iri, scanning the first gp_nrin
    ''' entries.
    ''' </summary>
    Public Function ContaRinterriDiUnTipo(ByVal iri As Integer) As Integer
        Dim i As Integer
        Dim nr As Integer
        nr = 0
        For i = 0 To gp_nrin - 1
            If gp_punrin(i) = iri Then nr = nr + 1
        Next
        Return nr
    End Function

    ''' <summary>
    ''' Counts placed pile rows whose gp_punpal entry equals itp, scanning the first gp_npal
    ''' entries.
    ''' </summary>
    Public Function ContaPalificateDiUnTipo(ByVal itp As Integer) As Integer
        Dim i As Integer
        Dim np As Integer
        np = 0
        For i = 0 To gp_npal - 1
            If gp_punpal(i) = itp Then np = np + 1
        Next
        Return np
    End Function

    ''' <summary>
    ''' Loads an embedded image by manifest name. Names are the "NortaDex." prefix plus the file
    ''' name, so renaming the file or that prefix breaks the lookup.
    ''' </summary>
    Public Function LogoOmnia() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.LogoOmniaIS.jpg"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        ' The stream is not closed, because an image built by Image.FromStream needs its source
        ' stream open for the image's lifetime. The True argument asks for the image's embedded
        ' colour management.
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-image load as LogoOmnia, for the wall picture.
    ''' </summary>
    Public Function ImgMuro() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.Muro.bmp"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-image load as LogoOmnia, for the retaining-wall picture.
    ''' </summary>
    Public Function ImgParatia() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.Paratie.bmp"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-image load as LogoOmnia, for the step picture.
    ''' </summary>
    Public Function ImgGradonaturaMonte() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.GradoniSx.bmp"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-image load as LogoOmnia, for the anchor picture.
    ''' </summary>
    Public Function ImgTirante() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.Tirante.bmp"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-image load as LogoOmnia, for the reinforced-earth picture.
    ''' </summary>
    Public Function ImgTerraRinforzata() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.TerraRinf.bmp"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-image load as LogoOmnia, for the backfill picture.
    ''' </summary>
    Public Function ImgRinterro() As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.RiinterriC.bmp"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return i
    End Function


#Region "Gestione Cursori"

    ''' <summary>
    ''' Builds a cursor from an embedded resource under the same "NortaDex." naming as the images.
    ''' </summary>
    Public Function CursoreMatita() As System.Windows.Forms.Cursor
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.PuntatMatita.cur"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Windows.Forms.Cursor = New System.Windows.Forms.Cursor(str)
        ' Unlike the image loaders, this routine closes the stream once the Cursor constructor has
        ' read it.
        str.Close()
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-cursor load as CursoreMatita, for another cursor file.
    ''' </summary>
    Public Function CursoreForbici() As System.Windows.Forms.Cursor
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim s As String = "NortaDex.Forbici.cur"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim i As System.Windows.Forms.Cursor = New System.Windows.Forms.Cursor(str)
        str.Close()
        Return i
    End Function

    ''' <summary>
    ''' Same embedded-cursor load as CursoreMatita, for another cursor file.
    ''' </summary>
    Public Function carica_cursore() As System.Windows.Forms.Cursor
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim i As System.Windows.Forms.Cursor
        Dim s As String = "NortaDex.Cursor1.cur"
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        i = New System.Windows.Forms.Cursor(str)
        str.Close()
        Return i
    End Function

#End Region

    ''' <summary>
    ''' Draws img as large as fits inside ret, keeping its aspect ratio and centring it on the axis
    ''' with spare room. The larger size ratio is the divisor, so the tighter dimension fills ret
    ''' exactly, and smaller images are enlarged. Example: a 200 x 100 image in a 100 x 100 box
    ''' gives factors 1 and 2, scale 2, and a 100 x 50 rectangle shifted down by 25.
    ''' </summary>
    Public Sub DisegnaImmagineCentrata(ByVal g As System.Drawing.Graphics, ByVal img As System.Drawing.Image, ByVal ret As System.Drawing.Rectangle)
        Dim HeightFactor As Single
        Dim WidthFactor As Single
        Dim ScaleFactor As Single
        Dim ret2 As System.Drawing.RectangleF
        HeightFactor = CSng(img.Height) / CSng(ret.Height)
        WidthFactor = CSng(img.Width) / CSng(ret.Width)
        ScaleFactor = Math.Max(HeightFactor, WidthFactor)
        ret2 = New System.Drawing.RectangleF(ret.X, ret.Y, ret.Width, ret.Height)
        ret2.Width = img.Width / ScaleFactor
        ret2.X = ret2.X + 0.5F * (ret.Width - ret2.Width)
        ret2.Height = img.Height / ScaleFactor
        ret2.Y = ret2.Y + 0.5F * (ret.Height - ret2.Height)
        g.DrawImage(img, ret2)
    End Sub

    ''' <summary>
    ''' Same fit-and-centre calculation for a RectangleF target; the example above applies
    ''' unchanged.
    ''' </summary>
    Public Sub DisegnaImmagineCentrata(ByVal g As System.Drawing.Graphics, ByVal img As System.Drawing.Image, ByVal ret As System.Drawing.RectangleF)
        Dim HeightFactor As Single
        Dim WidthFactor As Single
        Dim ScaleFactor As Single
        Dim ret2 As System.Drawing.RectangleF

        HeightFactor = img.Height / ret.Height
        WidthFactor = img.Width / ret.Width

        ScaleFactor = Math.Max(HeightFactor, WidthFactor)
        ret2 = New System.Drawing.RectangleF(ret.X, ret.Y, ret.Width, ret.Height)
        ret2.Width = img.Width / ScaleFactor
        ret2.X = ret2.X + 0.5F * (ret.Width - ret2.Width)
        ret2.Height = img.Height / ScaleFactor
        ret2.Y = ret2.Y + 0.5F * (ret.Height - ret2.Height)
        g.DrawImage(img, ret2)
    End Sub

    ''' <summary>
    ''' Maps a pattern index from 0 to 63 to a resource file name. In the numbered families, the
    ''' suffix is the offset within the range, so i = 10 gives "ghiaia2.gif" and i = 62 gives
    ''' "tufovulcanico_2.gif". Any other index throws an exception.
    ''' </summary>
    Public Function RetinoNome(ByVal i As Integer) As String
        Select Case i
            Case 0 : Return "arenarie.gif"
            Case 1 : Return "argilla.gif"
            Case 2 : Return "argilla_limosa.gif"
            Case 3 : Return "argilla_marnosa.gif"
            Case 4 : Return "argillaOC.gif"
            Case 5 : Return "argilla_sabbiosa.gif"
            Case 6 : Return "argilliti.gif"
            Case 7 : Return "argilliti_scagliose.gif"
            Case 8 : Return "fossili.gif"
            Case 9 To 13 : Return "ghiaia" + (i - 8).ToString + ".gif"
            Case 14 To 15 : Return "ghiaiaeterometrica" + (i - 13).ToString + ".gif"
            Case 16 : Return "limo.gif"
            Case 17 To 18 : Return "limo_sabbioso_" + (i - 16).ToString + ".gif"
            Case 19 : Return "limoargilloso.gif"
            Case 20 : Return "marna.gif"
            Case 21 : Return "marna_argillosa.gif"
            Case 22 : Return "marna_calcarea.gif"
            Case 23 To 28 : Return "roccia" + (i - 22).ToString + ".gif"
            Case 29 : Return "rocciacalcarea.gif"
            Case 30 To 31 : Return "rocciaignea" + (i - 29).ToString + ".gif"
            Case 32 : Return "rocciascistosa.gif"
            Case 33 : Return "rocciascistosa_2.gif"
            Case 34 : Return "sabbia_argillosa.gif"
            Case 35 : Return "sabbiaeghiaia.gif"
            Case 36 To 38 : Return "sabbiafine" + (i - 35).ToString + ".gif"
            Case 39 To 41 : Return "sabbiagrossa" + (i - 38).ToString + ".gif"
            Case 42 : Return "sabbialimosa.gif"
            Case 43 To 45 : Return "sabbiamedia" + (i - 42).ToString + ".gif"
            Case 46 : Return "sabConFinePlast.gif"
            Case 47 To 51 : Return "terra" + (i - 46).ToString + ".gif"
            Case 52 : Return "terrapiroclastica.gif"
            Case 53 : Return "terrariporto.gif"
            Case 54 : Return "terrariporto_2.gif"
            Case 55 : Return "terravegetale.gif"
            Case 56 : Return "terravegetale_2.gif"
            Case 57 : Return "terrenoorganico.gif"
            Case 58 To 59 : Return "torba" + (i - 57).ToString + ".gif"
            Case 60 : Return "travertino.gif"
            Case 61 To 62 : Return "tufovulcanico_" + (i - 60).ToString + ".gif"
            Case 63 : Return "vuoto.gif"
            Case Else : Throw New Exception("Indice di retino non corretto.")
        End Select
    End Function

    ''' <summary>
    ''' Must equal the number of indices RetinoNome accepts, 0 to 63, so that loops from 0 to
    ''' RetinoNumero() - 1 stay in range.
    ''' </summary>
    Public Function RetinoNumero() As Integer
        Return 64
    End Function

    ''' <summary>
    ''' Loads the pattern image for index i. An index outside 0 to 63 raises RetinoNome's exception
    ''' before any resource lookup.
    ''' </summary>
    Public Function RetinoImmagine(ByVal i As Integer) As System.Drawing.Image
        Dim c As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' The resource is looked up under the "NortaDex." prefix, so every name from
        ' RetinoNome must be embedded under that prefix.
        Dim s As String = "NortaDex." + RetinoNome(i)
        Dim str As System.IO.Stream = c.GetManifestResourceStream(s)
        Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(str, True)
        Return img
    End Function

#Region "GESTIONE DEI DIAGRAMMI - FILTRI - COePALTORI"

    ''' <summary>
    ''' Builds one IndiceSuperficie for each stored circular surface, scanning centres and then each
    ''' centre's gp_numsup(cs) surfaces. Each entry records its indices, the FS of the chosen method
    ''' and a colour from ModuloDisegni.TrovaColoreFS, scaled between that method's gp_fs*_min and
    ''' gp_fs*_max. OrdinaEFiltraElencoSuperfici sorts and filters the result.
    ''' </summary>
    Friend Function CreaElencoSuperfici(ByVal nmet As MetodiStrisce) As OmniaIS.SDaTVector(Of IndiceSuperficie)
        Dim elesup As SDaTVector(Of IndiceSuperficie)
        elesup = New SDaTVector(Of IndiceSuperficie)
        Dim cs As Integer, ps As Integer
        Dim fsmi As Double
        Dim fsma As Double
        Dim fs As Double
        Dim isup As IndiceSuperficie

        fsmi = 0.0
        fsma = 0.0
        ' Each method has its own min/max pair; a method matching no test leaves both at 0.
        If nmet = MetodiStrisce.fellenius Then
            fsmi = gp_fsfell_min
            fsma = gp_fsfell_max
        End If
        If nmet = MetodiStrisce.bishop Then
            fsmi = gp_fsbish_min
            fsma = gp_fsbish_max
        End If
        If nmet = MetodiStrisce.janbusem Then
            fsmi = gp_fsjanb_s_min
            fsma = gp_fsjanb_s_max
        End If
        If nmet = MetodiStrisce.janbucom Then
            fsmi = gp_fsjanb_c_min
            fsma = gp_fsjanb_c_max
        End If
        If nmet = MetodiStrisce.morgprice Then
            fsmi = gp_fsmopr_min
            fsma = gp_fsmopr_max
        End If
        If nmet = MetodiStrisce.spencer Then
            fsmi = gp_fsspen_min
            fsma = gp_fsspen_max
        End If
        If nmet = MetodiStrisce.sarma Then
            fsmi = gp_fssarm_min
            fsma = gp_fssarm_max
        End If

        For cs = 0 To gp_ncentri - 1
            For ps = 0 To gp_numsup(cs) - 1
                isup = New IndiceSuperficie
                isup.ICen = cs
                isup.ISup = ps
                fs = 0.0
                ' The FS arrays are indexed (surface, centre), so ps comes first.
                If nmet = MetodiStrisce.fellenius Then fs = gp_fsfellen(ps, cs)
                If nmet = MetodiStrisce.bishop Then fs = gp_fsbishop(ps, cs)
                If nmet = MetodiStrisce.janbusem Then fs = gp_fsjanbus(ps, cs)
                If nmet = MetodiStrisce.janbucom Then fs = gp_fsjanbuc(ps, cs)
                If nmet = MetodiStrisce.morgprice Then fs = gp_fsmorpri(ps, cs)
                If nmet = MetodiStrisce.spencer Then fs = gp_fsspence(ps, cs)
                If nmet = MetodiStrisce.sarma Then fs = gp_fssarma(ps, cs)
                isup.Fs = fs
                isup.Colore = ModuloDisegni.TrovaColoreFS(fs, fsmi, fsma)
                elesup.Aggiungi(isup)
            Next
        Next

        CreaElencoSuperfici = elesup
    End Function

    ''' <summary>
    ''' Sorts esu with IndiceSuperficie.ConfrontaPerFs. When filtok is True and gp_filtro has bits
    ''' set, it moves every surface that fails an active criterion from esu to esf. esu ends with
    ''' the kept surfaces and esf with the rejected ones; esf is appended to, not cleared.
    ''' </summary>
    Friend Sub OrdinaEFiltraElencoSuperfici(ByVal esu As OmniaIS.SDaTVector(Of IndiceSuperficie), ByVal esf As OmniaIS.SDaTVector(Of IndiceSuperficie), ByVal filtok As Boolean)
        Dim i As Integer
        Dim ok As Boolean
        Dim pmi As OmniaIS.G2dPunto
        Dim pma As OmniaIS.G2dPunto

        ' Sorting comes before any filtering and happens even when filtering is off, so the
        ' nfsminore trim below takes entries from the end of the sorted order.
        esu.Ordina(New IndiceSuperficie.ConfrontaPerFs())

        If filtok = False Then Exit Sub
        If gp_filtro = Filtro.nessuno Then Exit Sub

        i = 0
        Do While (i < esu.Numero)
            ' The x extent comes from the stored gp_xpmin/gp_ypmin and gp_xpmax/gp_ypmax points
            ' and is used by the xvalle and xmonte tests.
            pmi = New OmniaIS.G2dPunto(gp_xpmin(esu(i).ISup, esu(i).ICen), gp_ypmin(esu(i).ISup, esu(i).ICen))
            pma = New OmniaIS.G2dPunto(gp_xpmax(esu(i).ISup, esu(i).ICen), gp_ypmax(esu(i).ISup, esu(i).ICen))

            ' Active tests are combined with AND, so any single failing test rejects the surface.
            ' With fsminoredi and fsmaggioredi set and gp_mindi = 2, gp_magdi = 0.5, FS 2.3 and FS
            ' 0.4 are rejected and FS 1.2 is kept.
            ok = True
            If CBool(gp_filtro And Filtro.fsminoredi) = True Then
                If esu(i).Fs > gp_mindi Then ok = False
            End If
            If CBool(gp_filtro And Filtro.fsmaggioredi) = True Then
                If esu(i).Fs < gp_magdi Then ok = False
            End If
            If CBool(gp_filtro And Filtro.xvalle) = True Then
                If pma.X > gp_ascval Then ok = False
            End If
            If CBool(gp_filtro And Filtro.xmonte) = True Then
                If pmi.X < gp_ascmon Then ok = False
            End If
            If CBool(gp_filtro And Filtro.areamindi) = True Then
                If gp_areasup(esu(i).ISup, esu(i).ICen) > gp_amindi Then ok = False
            End If
            If CBool(gp_filtro And Filtro.areamagdi) = True Then
                If gp_areasup(esu(i).ISup, esu(i).ICen) < gp_amagdi Then ok = False
            End If

            ' i advances only when the item stays; after Elimina(i), the next item is expected at
            ' index i.
            If ok = False Then
                esf.Aggiungi(esu(i))
                esu.Elimina(i)
            Else
                i = i + 1
            End If
        Loop

        ' The trim runs after the criteria. With gp_nfsmin = 10, a list of 14 surviving surfaces
        ' sends its last 4 to esf.
        If CBool(gp_filtro And Filtro.nfsminore) = True Then
            If gp_nfsmin > 0 Then
                Do While (esu.Numero > gp_nfsmin)
                    If esu.Numero <= 0 Then Exit Do
                    esf.Aggiungi(esu(esu.Numero - 1))
                    esu.Elimina(esu.Numero - 1)
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' The generic-surface counterpart of CreaElencoSuperfici: one IndiceSupGen per surface from 0
    ''' to gp_nsuper - 1, with FS and colour taken from the same per-method min/max pairs.
    ''' </summary>
    Friend Function CreaElencoSupGen(ByVal nmet As MetodiStrisce) As OmniaIS.SDaTVector(Of IndiceSupGen)
        Dim elesup As SDaTVector(Of IndiceSupGen)
        elesup = New SDaTVector(Of IndiceSupGen)
        Dim i As Integer
        Dim fsmi As Double
        Dim fsma As Double
        Dim fs As Double
        Dim isup As IndiceSupGen

        fsmi = 0.0
        fsma = 0.0
        If nmet = MetodiStrisce.fellenius Then
            fsmi = gp_fsfell_min
            fsma = gp_fsfell_max
        End If
        If nmet = MetodiStrisce.bishop Then
            fsmi = gp_fsbish_min
            fsma = gp_fsbish_max
        End If
        If nmet = MetodiStrisce.janbusem Then
            fsmi = gp_fsjanb_s_min
            fsma = gp_fsjanb_s_max
        End If
        If nmet = MetodiStrisce.janbucom Then
            fsmi = gp_fsjanb_c_min
            fsma = gp_fsjanb_c_max
        End If
        If nmet = MetodiStrisce.morgprice Then
            fsmi = gp_fsmopr_min
            fsma = gp_fsmopr_max
        End If
        If nmet = MetodiStrisce.spencer Then
            fsmi = gp_fsspen_min
            fsma = gp_fsspen_max
        End If
        If nmet = MetodiStrisce.sarma Then
            fsmi = gp_fssarm_min
            fsma = gp_fssarm_max
        End If

        For i = 0 To gp_nsuper - 1
            isup = New IndiceSupGen
            isup.ISup = i
            fs = 0.0
            If nmet = MetodiStrisce.fellenius Then fs = gp_fsfell_sgen(i)
            If nmet = MetodiStrisce.bishop Then fs = gp_fsbish_sgen(i)
            If nmet = MetodiStrisce.janbusem Then fs = gp_fsjans_sgen(i)
            If nmet = MetodiStrisce.janbucom Then fs = gp_fsjanc_sgen(i)
            If nmet = MetodiStrisce.spencer Then fs = gp_fsspen_sgen(i)
            If nmet = MetodiStrisce.morgprice Then fs = gp_fsmpri_sgen(i)
            If nmet = MetodiStrisce.sarma Then fs = gp_fssarm_sgen(i)
            isup.Fs = fs
            isup.Colore = ModuloDisegni.TrovaColoreFS(fs, fsmi, fsma)
            elesup.Aggiungi(isup)
        Next

        CreaElencoSupGen = elesup
    End Function

    ''' <summary>
    ''' Applies the same sort, filter and trim as OrdinaEFiltraElencoSuperfici to generic surfaces.
    ''' Here the x extent is each surface's first and last polyline vertex, and the area comes from
    ''' gp_areasgen.
    ''' </summary>
    Friend Sub OrdinaEFiltraElencoSupGen(ByVal esu As OmniaIS.SDaTVector(Of IndiceSupGen), ByVal esf As OmniaIS.SDaTVector(Of IndiceSupGen), ByVal filtok As Boolean)
        Dim i As Integer
        Dim ok As Boolean

        esu.Ordina(New IndiceSupGen.ConfrontaPerFs())

        If filtok = False Then Exit Sub
        If gp_filtro = Filtro.nessuno Then Exit Sub

        i = 0
        Do While (i < esu.Numero)

            ok = True
            If CBool(gp_filtro And Filtro.fsminoredi) = True Then
                If esu(i).Fs > gp_mindi Then ok = False
            End If
            If CBool(gp_filtro And Filtro.fsmaggioredi) = True Then
                If esu(i).Fs < gp_magdi Then ok = False
            End If
            If CBool(gp_filtro And Filtro.xvalle) = True Then
                ' gp_numpunt(s) - 1 is the index of the last vertex of surface s.
                If gp_xspunto((gp_numpunt(esu(i).ISup) - 1), esu(i).ISup) > gp_ascval Then ok = False
            End If
            If CBool(gp_filtro And Filtro.xmonte) = True Then
                If gp_xspunto(0, esu(i).ISup) < gp_ascmon Then ok = False
            End If
            If CBool(gp_filtro And Filtro.areamindi) = True Then
                If gp_areasgen(esu(i).ISup) > gp_amindi Then ok = False
            End If
            If CBool(gp_filtro And Filtro.areamagdi) = True Then
                If gp_areasgen(esu(i).ISup) < gp_amagdi Then ok = False
            End If

            If ok = False Then
                esf.Aggiungi(esu(i))
                esu.Elimina(i)
            Else
                i = i + 1
            End If
        Loop

        If CBool(gp_filtro And Filtro.nfsminore) = True Then
            If gp_nfsmin > 0 Then
                Do While (esu.Numero > gp_nfsmin)
                    If esu.Numero <= 0 Then Exit Do
                    esf.Aggiungi(esu(esu.Numero - 1))
                    esu.Elimina(esu.Numero - 1)
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Totals gp_numsup(i) for each centre below gp_ncentri. For example, 3 centres with 4, 0 and 2
    ''' surfaces give 6.
    ''' </summary>
    Friend Function ContaSuperfici() As Integer
        Dim i As Integer, j As Integer
        Dim nsup As Integer

        nsup = 0
        For i = 0 To gp_ncentri - 1
            For j = 0 To gp_numsup(i) - 1
                nsup = nsup + 1
            Next
        Next

        ContaSuperfici = nsup
    End Function

    ''' <summary>
    ''' Generic surfaces are stored in a flat list, so their count is gp_nsuper itself.
    ''' </summary>
    Friend Function ContaSupGen() As Integer
        ContaSupGen = gp_nsuper
    End Function

    ''' <summary>
    ''' Counts circular surfaces whose FS for nmet lies between fs_inf and fs_sup; ug_inf and ug_sup
    ''' make each end inclusive. For example, the band 1.0 to 1.5 with ug_inf True and ug_sup False
    ''' counts FS 1.0 but not FS 1.5.
    ''' </summary>
    Friend Function ContaSuperfici(ByVal nmet As MetodiStrisce, ByVal fs_inf As Double, ByVal fs_sup As Double, ByVal ug_inf As Boolean, ByVal ug_sup As Boolean) As Integer
        Dim i As Integer, j As Integer
        Dim fs As Double
        Dim nsup As Integer

        nsup = 0
        For i = 0 To gp_ncentri - 1
            For j = 0 To gp_numsup(i) - 1
                fs = 0.0
                If nmet = MetodiStrisce.fellenius Then fs = gp_fsfellen(j, i)
                If nmet = MetodiStrisce.bishop Then fs = gp_fsbishop(j, i)
                If nmet = MetodiStrisce.janbusem Then fs = gp_fsjanbus(j, i)
                If nmet = MetodiStrisce.janbucom Then fs = gp_fsjanbuc(j, i)
                If nmet = MetodiStrisce.morgprice Then fs = gp_fsmorpri(j, i)
                If nmet = MetodiStrisce.spencer Then fs = gp_fsspence(j, i)
                If nmet = MetodiStrisce.sarma Then fs = gp_fssarma(j, i)

                If ug_inf = True Then
                    If fs < fs_inf Then Continue For
                Else
                    If fs <= fs_inf Then Continue For
                End If

                If ug_sup = True Then
                    If fs > fs_sup Then Continue For
                Else
                    If fs >= fs_sup Then Continue For
                End If

                nsup = nsup + 1
            Next
        Next

        ContaSuperfici = nsup
    End Function

    ''' <summary>
    ''' Same banded FS count as the circular overload, applied to the first gp_nsuper generic
    ''' surfaces.
    ''' </summary>
    Friend Function ContaSupGen(ByVal nmet As MetodiStrisce, ByVal fs_inf As Double, ByVal fs_sup As Double, ByVal ug_inf As Boolean, ByVal ug_sup As Boolean) As Integer
        Dim i As Integer
        Dim fs As Double
        Dim nsup As Integer

        nsup = 0
        For i = 0 To gp_nsuper - 1
            fs = 0.0
            If nmet = MetodiStrisce.fellenius Then fs = gp_fsfell_sgen(i)
            If nmet = MetodiStrisce.bishop Then fs = gp_fsbish_sgen(i)
            If nmet = MetodiStrisce.janbusem Then fs = gp_fsjans_sgen(i)
            If nmet = MetodiStrisce.janbucom Then fs = gp_fsjanc_sgen(i)
            If nmet = MetodiStrisce.spencer Then fs = gp_fsspen_sgen(i)
            If nmet = MetodiStrisce.morgprice Then fs = gp_fsmpri_sgen(i)
            If nmet = MetodiStrisce.sarma Then fs = gp_fssarm_sgen(i)

            If ug_inf = True Then
                If fs < fs_inf Then Continue For
            Else
                If fs <= fs_inf Then Continue For
            End If

            If ug_sup = True Then
                If fs > fs_sup Then Continue For
            Else
                If fs >= fs_sup Then Continue For
            End If

            nsup = nsup + 1
        Next

        ContaSupGen = nsup
    End Function

#End Region

End Module
