' Switches the captions of the main form reached through START.PRINCIPALE between Italian and
' English by writing fixed strings into the Text of its tab pages, labels, buttons, option and
' radio buttons, group boxes and one combo box. VersioneItaliana and VersioneInglese set the same
' controls in the same order, section by section: general, nodes, beams, foundations, sections,
' materials, loads and calculation. Neither routine takes arguments, returns a value or reads any
' model data, so whichever ran last decides every caption it covers. The only state they share is
' that form instance, which must already exist with every named control before either routine is
' called.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports STRUCTURA.MSexcel
Imports STRUCTURA.Costanti


Partial Module Funzionalità

    ''' <summary>
    ''' Applies the Italian captions. Every statement is an unconditional assignment to a Text
    ''' property, so calling it twice gives the same screen, and calling it after VersioneInglese
    ''' replaces every caption that routine set. A control not named here keeps whatever text it
    ''' already had, so a control added to the form needs a line here and a matching line in
    ''' VersioneInglese.
    ''' </summary>
    Public Sub VersioneItaliana()


        ' Tab pages are addressed by position in TabPages, counting from 0 for the first page, not
        ' by name. If pages are reordered, inserted or removed in the designer, the captions land
        ' on the wrong page, and an index past the last page fails at run time. If
        ' START.PRINCIPALE is Nothing, this first access throws a NullReferenceException before
        ' any caption changes.
        START.PRINCIPALE.TabControl1.TabPages.Item(0).Text = "Generale"
        ' Only the label of each radio button changes. Setting Text does not check or uncheck a
        ' button, so the user's current viewing choice survives a language switch.
        START.PRINCIPALE.RadioButtonVisNodiElem.Text = "Nodi + Elementi"
        START.PRINCIPALE.RadioButtonVisNodi.Text = "Nodi"
        START.PRINCIPALE.RadioButtonVisElem.Text = "Elementi"
        START.PRINCIPALE.GroupBox19.Text = "Visualizza 3D"
        ' Renaming a button changes what the user reads, not which handler runs when it is
        ' clicked, so the two export actions stay bound to Button28 and Button60 whatever their
        ' captions say.
        START.PRINCIPALE.Button28.Text = "Export Documento in Excel"
        START.PRINCIPALE.Button60.Text = "Export Tabulati in Excel"

        '-------------------------------------------------------------------------
        'NODI
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(1).Text = "Nodi"
        ' The node tab's captions start here: an index field and three node-type option buttons.
        START.PRINCIPALE.Label2.Text = "Indice Nodo"
        ' The three option buttons offer free, blocked and foundation as the node types; as with
        ' the radio buttons above, their checked state is left untouched.
        START.PRINCIPALE.OptionButtonNodiLib.Text = "Libero"
        START.PRINCIPALE.OptionButtonNodiBloc.Text = "Bloccato"
        START.PRINCIPALE.OptionButtonNodiFond.Text = "Fondazione"

        ' The six numbered load captions go to Label3, Label10, Label14, Label18, Label22 and
        ' Label26. The control numbers are not consecutive, so this block is the only place that
        ' shows which label carries which load number; "Carico 4", for example, is Label18.
        START.PRINCIPALE.Label3.Text = "Carico 1"
        START.PRINCIPALE.Label10.Text = "Carico 2"
        START.PRINCIPALE.Label14.Text = "Carico 3"
        START.PRINCIPALE.Label18.Text = "Carico 4"
        START.PRINCIPALE.Label22.Text = "Carico 5"
        START.PRINCIPALE.Label26.Text = "Carico 6"

        ' The six value captions all receive the same word, one per load row, and differ only in
        ' which control they target: Label4, Label9, Label13, Label17, Label21 and Label25.
        START.PRINCIPALE.Label4.Text = "Valore"
        START.PRINCIPALE.Label9.Text = "Valore"
        START.PRINCIPALE.Label13.Text = "Valore"
        START.PRINCIPALE.Label17.Text = "Valore"
        START.PRINCIPALE.Label21.Text = "Valore"
        START.PRINCIPALE.Label25.Text = "Valore"

        ' The assign and delete buttons of the node tab; only their wording changes here.
        START.PRINCIPALE.Button2.Text = "Selezione e Assegna"
        START.PRINCIPALE.ButtonEliminaNodo.Text = "Elimina Nodo"

        '-------------------------------------------------------------------------
        'TRAVI
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(2).Text = "Travi/Pilastri"
        ' The beam and column tab pairs a material and a section caption with a transverse
        ' rotation field.
        START.PRINCIPALE.Label27.Text = "Materiale"
        START.PRINCIPALE.Label28.Text = "Sezione"
        START.PRINCIPALE.Label29.Text = "Rot. Trasv."

        START.PRINCIPALE.Button4.Text = "Selezione e Assegna"
        START.PRINCIPALE.Button3.Text = "Elimina elemento"

        ' Two parallel groups of seven captions follow: Label31, Label32, Label234, Label235,
        ' Label34, Label36, Label38, and then Label47, Label45, Label236, Label237, Label44,
        ' Label42, Label40. Both groups receive identical words, so a caption added to one group
        ' usually needs its twin in the other and in VersioneInglese.
        START.PRINCIPALE.Label31.Text = "Indice"
        ' The three rotation captions use the same string in both language routines.
        START.PRINCIPALE.Label32.Text = "Rig Rot X"
        START.PRINCIPALE.Label234.Text = "Rig Rot Y"
        START.PRINCIPALE.Label235.Text = "Rig Rot Z"
        START.PRINCIPALE.Label34.Text = "Coordinata X"
        START.PRINCIPALE.Label36.Text = "Coordinata Y"
        START.PRINCIPALE.Label38.Text = "Coordinata Z"
        START.PRINCIPALE.Label47.Text = "Indice"
        START.PRINCIPALE.Label45.Text = "Rig Rot X"
        START.PRINCIPALE.Label236.Text = "Rig Rot Y"
        START.PRINCIPALE.Label237.Text = "Rig Rot Z"
        START.PRINCIPALE.Label44.Text = "Coordinata X"
        START.PRINCIPALE.Label42.Text = "Coordinata Y"
        START.PRINCIPALE.Label40.Text = "Coordinata Z"

        ' The load labels of this group box are numbered 1 to 6 but assigned to Label48, Label50,
        ' Label52, Label49, Label51 and Label53 in that order. "Carico 4", for example, lands on
        ' Label49, so the on-screen sequence depends on where those labels sit on the form, not on
        ' their numbers.
        START.PRINCIPALE.GroupBox3.Text = "CARICHI"
        START.PRINCIPALE.Label48.Text = "Carico 1"
        START.PRINCIPALE.Label50.Text = "Carico 2"
        START.PRINCIPALE.Label52.Text = "Carico 3"
        START.PRINCIPALE.Label49.Text = "Carico 4"
        START.PRINCIPALE.Label51.Text = "Carico 5"
        START.PRINCIPALE.Label53.Text = "Carico 6"

        '-------------------------------------------------------------------------
        'FONDAZIONI
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(3).Text = "Fondazioni"
        ' The foundation tab repeats the beam tab's material, section, buttons and two caption
        ' groups, but each group has a constraint caption where the beam groups have three
        ' rotation captions.
        START.PRINCIPALE.Label115.Text = "Materiale"
        START.PRINCIPALE.Label114.Text = "Sezione"

        START.PRINCIPALE.Button15.Text = "Seleziona e Assegna"
        START.PRINCIPALE.Button31.Text = "Elimina Elemento"

        ' The two groups here are Label112 to Label105 and Label103 to Label96, five captions
        ' each, with identical text.
        START.PRINCIPALE.Label112.Text = "Indice"
        START.PRINCIPALE.Label110.Text = "Vincolo"
        START.PRINCIPALE.Label109.Text = "Coordinata X"
        START.PRINCIPALE.Label107.Text = "Coordinata Y"
        START.PRINCIPALE.Label105.Text = "Coordinata Z"
        START.PRINCIPALE.Label103.Text = "Indice"
        START.PRINCIPALE.Label101.Text = "Vincolo"
        START.PRINCIPALE.Label100.Text = "Coordinata X"
        START.PRINCIPALE.Label98.Text = "Coordinata Y"
        START.PRINCIPALE.Label96.Text = "Coordinata Z"

        ' The load captions of GroupBox13 run Label93, Label91, Label89 for loads 1 to 3, then
        ' Label94, Label92, Label90 for loads 4 to 6.
        START.PRINCIPALE.GroupBox13.Text = "CARICHI"
        START.PRINCIPALE.Label93.Text = "Carico 1"
        START.PRINCIPALE.Label91.Text = "Carico 2"
        START.PRINCIPALE.Label89.Text = "Carico 3"
        START.PRINCIPALE.Label94.Text = "Carico 4"
        START.PRINCIPALE.Label92.Text = "Carico 5"
        START.PRINCIPALE.Label90.Text = "Carico 6"

        '-------------------------------------------------------------------------
        ' SEZIONI
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(4).Text = "Sezioni"

        ' TabeControl2 is a second tab control with its own positional indices 0 to 7, one page
        ' per section shape. Its index rule is the same as for TabControl1 but independent of it,
        ' so reordering shape pages affects only these lines.
        START.PRINCIPALE.TabeControl2.TabPages.Item(0).Text = "Rettangolare"
        START.PRINCIPALE.Label54.Text = "Nome"
        START.PRINCIPALE.Label55.Text = "Sezione"
        START.PRINCIPALE.Button6.Text = "Salva Sezione"
        START.PRINCIPALE.Button5.Text = "Elimina Sezione"

        ' The steel profile page adds a profile caption and three inertia captions to the usual
        ' name, section, save and delete set.
        START.PRINCIPALE.TabeControl2.TabPages.Item(1).Text = "IPE/HE/UPN"
        START.PRINCIPALE.Label138.Text = "Nome"
        START.PRINCIPALE.Label137.Text = "Sezione"
        START.PRINCIPALE.Label126.Text = "Profili"
        ' The inertia captions are Label136, Label135 and Label134 for X, Y and Z, numbered
        ' downward.
        START.PRINCIPALE.Label136.Text = "Inerzia X"
        START.PRINCIPALE.Label135.Text = "Inerzia Y"
        START.PRINCIPALE.Label134.Text = "Inerzia Z"
        START.PRINCIPALE.Button41.Text = "Salva Sezione"
        START.PRINCIPALE.Button40.Text = "Elimna Sezione"

        ' The rectangular tube, circular, circular tube, T and L pages that follow each set
        ' exactly four captions: name, section, a save button and a delete button.
        START.PRINCIPALE.TabeControl2.TabPages.Item(2).Text = "Tubo Rett"
        START.PRINCIPALE.Label154.Text = "Nome"
        START.PRINCIPALE.Label153.Text = "Sezione"
        START.PRINCIPALE.Button51.Text = "Salva Sezione"
        START.PRINCIPALE.Button50.Text = "Elimina Sezione"

        START.PRINCIPALE.TabeControl2.TabPages.Item(3).Text = "Circolare"
        START.PRINCIPALE.Label162.Text = "Nome"
        START.PRINCIPALE.Label161.Text = "Sezione"
        START.PRINCIPALE.Button53.Text = "Salva Sezione"
        START.PRINCIPALE.Button52.Text = "Elimina Sezione"

        START.PRINCIPALE.TabeControl2.TabPages.Item(4).Text = "Tubo Circ"
        START.PRINCIPALE.Label159.Text = "Nome"
        START.PRINCIPALE.Label158.Text = "Sezione"
        START.PRINCIPALE.Button55.Text = "Salva Sezione"
        START.PRINCIPALE.Button54.Text = "Elimina Sezione"

        ' The single-letter page names "T" and "L" are the same in both language routines.
        START.PRINCIPALE.TabeControl2.TabPages.Item(5).Text = "T"
        START.PRINCIPALE.Label182.Text = "Nome"
        START.PRINCIPALE.Label181.Text = "Sezione"
        START.PRINCIPALE.Button57.Text = "Salva Sezione"
        START.PRINCIPALE.Button56.Text = "Elimina Sezione"

        START.PRINCIPALE.TabeControl2.TabPages.Item(6).Text = "L"
        START.PRINCIPALE.Label192.Text = "Nome"
        START.PRINCIPALE.Label191.Text = "Sezione"
        START.PRINCIPALE.Button59.Text = "Salva Sezione"
        START.PRINCIPALE.Button58.Text = "Elimina Sezione"

        ' The custom-section page carries the most fields of the shape pages: a foundation
        ' footprint, area and three inertias besides name and section.
        START.PRINCIPALE.TabeControl2.TabPages.Item(7).Text = "Personal"
        START.PRINCIPALE.Label97.Text = "Nome"
        START.PRINCIPALE.Label95.Text = "Sezione"
        START.PRINCIPALE.Label121.Text = "Impronta Fondaz."
        START.PRINCIPALE.Label102.Text = "Area"
        START.PRINCIPALE.Label58.Text = "Inerzia X"
        START.PRINCIPALE.Label30.Text = "Inerzia Y"
        START.PRINCIPALE.Label99.Text = "Inerzia Z"
        START.PRINCIPALE.Button33.Text = "Nuova Sezione"
        START.PRINCIPALE.Button32.Text = "Elimina Sezione"

        '-------------------------------------------------------------------------
        ' MATERIALI
        '-------------------------------------------------------------------------

        START.PRINCIPALE.TabControl1.TabPages.Item(5).Text = "Materiali"
        ' Only page 0 of TabControl3 gets a caption; any further page of that control keeps its
        ' designer text.
        START.PRINCIPALE.TabControl3.TabPages.Item(0).Text = "Materiali"
        START.PRINCIPALE.Label59.Text = "Nome"
        START.PRINCIPALE.Label60.Text = "Materiale"
        START.PRINCIPALE.Label61.Text = "Peso Specifico"
        START.PRINCIPALE.Label62.Text = "Modulo E"

        ' The three material kinds are concrete, steel and custom; as elsewhere, only the wording
        ' changes, not which one is selected.
        START.PRINCIPALE.RadioButtonCalces.Text = "Calcestruzzo"
        START.PRINCIPALE.RadioButtonAcciaio.Text = "Acciaio"
        START.PRINCIPALE.RadioButtonMatPers.Text = "Personalizzato"

        START.PRINCIPALE.Button8.Text = "Nuovo Materiale"
        START.PRINCIPALE.Button7.Text = "Elimina Materiale"

        '-----------------------------------------------------------------
        ' CARICHI
        '-----------------------------------------------------------------

        START.PRINCIPALE.TabControl1.TabPages.Item(6).Text = "Carichi"
        ' TabControl4 holds two pages, distributed loads at index 0 and concentrated loads at
        ' index 1.
        START.PRINCIPALE.TabControl4.TabPages.Item(0).Text = "Distribuiti"
        START.PRINCIPALE.Label64.Text = "Nome"
        START.PRINCIPALE.Label65.Text = "Carico"

        ' The show and hide buttons and the scale caption here belong to the distributed-load
        ' page.
        START.PRINCIPALE.Button36.Text = "Visualizza Carichi"
        START.PRINCIPALE.Button37.Text = "Non Visualizza"
        START.PRINCIPALE.Label118.Text = "Scala"
        ' Two sets of options follow: the load's axis, torsional about X or bending about Y or Z,
        ' and then its nature, permanent, variable or accidental.
        START.PRINCIPALE.OptionButtonCarXDis.Text = "Torcente X"
        START.PRINCIPALE.OptionButtonCarYDis.Text = "Flettente Y"
        START.PRINCIPALE.OptionButtonCarZDis.Text = "Flettente Z"
        START.PRINCIPALE.OptionButtonCarDisPer.Text = "Permanente"
        START.PRINCIPALE.OptionButtonCarDisVar.Text = "Variabile"
        START.PRINCIPALE.OptionButtonCarDisAcc.Text = "Accidentale"
        ' The unit exists only in this caption text. Nothing here converts or checks the entered
        ' number, so changing the unit shown would not change how the value is read.
        START.PRINCIPALE.Label66.Text = "Valore Kg/cmq"
        START.PRINCIPALE.Button9.Text = "Salva Carico"
        START.PRINCIPALE.Button10.Text = "Elimina Carico"

        START.PRINCIPALE.TabControl4.TabPages.Item(1).Text = "Concentrati"
        START.PRINCIPALE.Label69.Text = "Nome"
        START.PRINCIPALE.Label70.Text = "Carico"
        START.PRINCIPALE.Button39.Text = "Visualizza Carichi"
        START.PRINCIPALE.Button38.Text = "Non visualizza"
        START.PRINCIPALE.Label119.Text = "Scala"
        ' A concentrated load on a node offers six choices: force along X, Y or Z, or a moment
        ' about X, Y or Z, followed by the same three load-nature options as the distributed page.
        START.PRINCIPALE.GroupBox10.Text = "Carico su NODO"
        START.PRINCIPALE.OptionButtonCarConX.Text = "Direzione X"
        START.PRINCIPALE.OptionButtonCarConY.Text = "Direzione Y"
        START.PRINCIPALE.OptionButtonCarConZ.Text = "Direzione Z"
        START.PRINCIPALE.OptionButtonCarMomX.Text = "Momento Asse X"
        START.PRINCIPALE.OptionButtonCarMomY.Text = "Momento Asse Y"
        START.PRINCIPALE.OptionButtonCarMomZ.Text = "Momento Asse Z"
        START.PRINCIPALE.OptionButtonCarConPer.Text = "Permanente"
        START.PRINCIPALE.OptionButtonCarConVar.Text = "Variabile"
        START.PRINCIPALE.OptionButtonCarConAcc.Text = "Accidentale"
        ' The concentrated-load value caption shows Kg, against Kg/cmq on the distributed page.
        START.PRINCIPALE.Label68.Text = "Valore Kg"
        START.PRINCIPALE.Button14.Text = "Salva Carico"
        START.PRINCIPALE.Button13.Text = "Elimina Carico"

        '-----------------------------------------------------------------
        ' CALCOLO
        '-----------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(7).Text = "Calcolo"
        ' TabControl5 pages are captioned by index: 0 for static calculation, 1 for modal
        ' analysis, 2 for load combinations.
        START.PRINCIPALE.TabControl5.TabPages.Item(0).Text = "Calcolo Statico"
        START.PRINCIPALE.Button18.Text = "Calcolo"
        ' Six scale captions, one for each internal-force diagram component: N, Ty, Tz, Mx, My and
        ' Mz.
        START.PRINCIPALE.Label41.Text = "Scala N"
        START.PRINCIPALE.Label108.Text = "Scala Ty"
        START.PRINCIPALE.Label128.Text = "Scala Tz"
        START.PRINCIPALE.Label43.Text = "Scala Mx"
        START.PRINCIPALE.Label46.Text = "Scala My"
        START.PRINCIPALE.Label122.Text = "Scala Mz"

        START.PRINCIPALE.Button19.Text = "Disegna Diagrammi"
        START.PRINCIPALE.Button27.Text = "Elimina Diagrammi"
        ' Two scale captions, XY and Z, sit beside the buttons that draw and erase the displaced
        ' and deformed shapes.
        START.PRINCIPALE.Label124.Text = "Scala XY:"
        START.PRINCIPALE.Label130.Text = "Scala Z:"
        START.PRINCIPALE.Button35.Text = "Disegna Spostata"
        START.PRINCIPALE.Button34.Text = "Elimina Spostata"
        START.PRINCIPALE.Button62.Text = "Disegna Deformata"
        START.PRINCIPALE.Button61.Text = "Elimina Deformata"
        START.PRINCIPALE.TabControl5.TabPages.Item(1).Text = "Analisi Modale"
        START.PRINCIPALE.GroupBox24.Text = "Analisi Modale Completa"

        ' The modal analysis buttons run the analysis, draw or erase the modal displaced shapes,
        ' and export values.
        START.PRINCIPALE.Button45.Text = "Analisi Modale"
        START.PRINCIPALE.Button29.Text = "Spostate Modali"
        START.PRINCIPALE.Button43.Text = "Elimina Spostate Modali"
        START.PRINCIPALE.Button42.Text = "Esporta Valori in Excel"

        START.PRINCIPALE.GroupBox21.Text = "Masse Modali Eccitate"

        START.PRINCIPALE.Button48.Text = "Massa partecipante"
        ' Unlike the other targets, this is an input control. Assigning Text replaces whatever the
        ' combo box currently shows, so calling either language routine resets its visible value,
        ' not just a caption.
        START.PRINCIPALE.ComboBoxCombCar1.Text = "PESO PROPRIO"

        START.PRINCIPALE.TabControl5.TabPages.Item(2).Text = "Comb. di carichi"
        ' The load combination page sets the active-combination caption and the name and
        ' combination fields of its group box.
        START.PRINCIPALE.Label229.Text = "Combinazione di carico attiva"
        START.PRINCIPALE.GroupBox33.Text = "Combinazioni di Carichi"
        START.PRINCIPALE.Label226.Text = "Nome"
        START.PRINCIPALE.Label225.Text = "Combinazione"
        ' These four button captions are the same strings in both language routines.
        START.PRINCIPALE.Button64.Text = "Save Combo Loads"
        START.PRINCIPALE.Button63.Text = "Erase Combo Loads"
        START.PRINCIPALE.ButtonViewComboLoads.Text = "View Comb Loads"
        START.PRINCIPALE.Button46.Text = "No View"

        ' The last block covers buttons for hiding the form, numbering elements and nodes,
        ' updating, recalling an element and the 3D view. None of them is reached through a
        ' TabPages index, so page reordering does not affect them.
        START.PRINCIPALE.NascondiButton.Text = "Nascondi STRUCTURA"
        START.PRINCIPALE.Button23.Text = "Numera Aste"
        START.PRINCIPALE.Button24.Text = "Elimina Testo Aste"
        START.PRINCIPALE.Button26.Text = "Numera Nodi"
        START.PRINCIPALE.Button25.Text = "Elimina Testo Nodi"
        START.PRINCIPALE.Button17.Text = "aggiorna Struttura"
        START.PRINCIPALE.Button16.Text = "Richiama Elemento"
        START.PRINCIPALE.Button21.Text = "Struttura 3D"
        START.PRINCIPALE.Button22.Text = "Elimina Struttura 3D"

    End Sub

    ''' <summary>
    ''' Applies the English captions to the same controls, in the same order, statement for
    ''' statement, as VersioneItaliana, so the two routines can be compared line by line. Whichever
    ''' of the two runs last decides each caption, and a line missing from either leaves that
    ''' control in the previous language.
    ''' </summary>
    Public Sub VersioneInglese()
        ' The same positional rule applies: TabPages.Item(0) to Item(7) must match the current
        ' page order of TabControl1.
        START.PRINCIPALE.TabControl1.TabPages.Item(0).Text = "General"
        START.PRINCIPALE.RadioButtonVisNodiElem.Text = "Nodes + Elements"
        START.PRINCIPALE.RadioButtonVisNodi.Text = "Nodes"
        START.PRINCIPALE.RadioButtonVisElem.Text = "Elements"
        START.PRINCIPALE.GroupBox19.Text = "View 3D"
        START.PRINCIPALE.Button28.Text = "Export document in excel"
        START.PRINCIPALE.Button60.Text = "Export data in excel"
        '-------------------------------------------------------------------------
        'NODES
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(1).Text = "Nodes"
        ' The node captions mirror the Italian block; option button checked states are not
        ' touched.
        START.PRINCIPALE.Label2.Text = "Index Node"
        START.PRINCIPALE.OptionButtonNodiLib.Text = "Free"
        START.PRINCIPALE.OptionButtonNodiBloc.Text = "Block"
        START.PRINCIPALE.OptionButtonNodiFond.Text = "Foundation"

        ' The label-to-number mapping is identical to the Italian block: Label3, Label10, Label14,
        ' Label18, Label22, Label26 for loads 1 to 6.
        START.PRINCIPALE.Label3.Text = "Load 1"
        START.PRINCIPALE.Label10.Text = "Load 2"
        START.PRINCIPALE.Label14.Text = "Load 3"
        START.PRINCIPALE.Label18.Text = "Load 4"
        START.PRINCIPALE.Label22.Text = "Load 5"
        START.PRINCIPALE.Label26.Text = "Load 6"

        START.PRINCIPALE.Label4.Text = "Value"
        START.PRINCIPALE.Label9.Text = "Value"
        START.PRINCIPALE.Label13.Text = "Value"
        START.PRINCIPALE.Label17.Text = "Value"
        START.PRINCIPALE.Label21.Text = "Value"
        START.PRINCIPALE.Label25.Text = "Value"

        ' The beam and foundation tabs reuse this same "Select and Submit" wording for their
        ' assign buttons.
        START.PRINCIPALE.Button2.Text = "Select and Submit"
        START.PRINCIPALE.ButtonEliminaNodo.Text = "Erase Node"

        '-------------------------------------------------------------------------
        'BEAMS
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(2).Text = "Beams/Coloumns"
        START.PRINCIPALE.Label27.Text = "Material"
        START.PRINCIPALE.Label28.Text = "Section"
        ' This caption is the same string as in VersioneItaliana.
        START.PRINCIPALE.Label29.Text = "Rot. Trasv."

        START.PRINCIPALE.Button4.Text = "Select and Submit"
        START.PRINCIPALE.Button3.Text = "Erase Elements"

        ' As in the Italian block, the two caption groups receive the same words, so edits to one
        ' group should be repeated in the other.
        START.PRINCIPALE.Label31.Text = "Index"
        START.PRINCIPALE.Label32.Text = "Rig Rot X"
        START.PRINCIPALE.Label234.Text = "Rig Rot Y"
        START.PRINCIPALE.Label235.Text = "Rig Rot Z"
        START.PRINCIPALE.Label34.Text = "Coordinate X"
        START.PRINCIPALE.Label36.Text = "Coordinate Y"
        START.PRINCIPALE.Label38.Text = "Coordinate Z"
        START.PRINCIPALE.Label47.Text = "Index"
        START.PRINCIPALE.Label45.Text = "Rig Rot X"
        START.PRINCIPALE.Label236.Text = "Rig Rot Y"
        START.PRINCIPALE.Label237.Text = "Rig Rot Z"
        START.PRINCIPALE.Label44.Text = "Coordinate X"
        START.PRINCIPALE.Label42.Text = "Coordinate Y"
        START.PRINCIPALE.Label40.Text = "Coordinate Z"

        ' The load labels follow the Italian order, so "Load 4" goes to Label49.
        START.PRINCIPALE.GroupBox3.Text = "LOADS"
        START.PRINCIPALE.Label48.Text = "Load 1"
        START.PRINCIPALE.Label50.Text = "Load 2"
        START.PRINCIPALE.Label52.Text = "Load 3"
        START.PRINCIPALE.Label49.Text = "Load 4"
        START.PRINCIPALE.Label51.Text = "Load 5"
        START.PRINCIPALE.Label53.Text = "Load 6"

        '-------------------------------------------------------------------------
        'FOUNDATIONS
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(3).Text = "Foundations"
        START.PRINCIPALE.Label115.Text = "Material"
        START.PRINCIPALE.Label114.Text = "Section"

        START.PRINCIPALE.Button15.Text = "Select and Submit"
        START.PRINCIPALE.Button31.Text = "Erase Elements"

        START.PRINCIPALE.Label112.Text = "Index"
        ' The foundation groups show a constraint caption where the beam groups show three
        ' rotation captions.
        START.PRINCIPALE.Label110.Text = "Constraint"
        START.PRINCIPALE.Label109.Text = "Coordinate X"
        START.PRINCIPALE.Label107.Text = "Coordinate Y"
        START.PRINCIPALE.Label105.Text = "Coordinate Z"
        START.PRINCIPALE.Label103.Text = "Index"
        START.PRINCIPALE.Label101.Text = "Constraint"
        START.PRINCIPALE.Label100.Text = "Coordinate X"
        START.PRINCIPALE.Label98.Text = "Coordinate Y"
        START.PRINCIPALE.Label96.Text = "Coordinate Z"

        START.PRINCIPALE.GroupBox13.Text = "LOADS"
        START.PRINCIPALE.Label93.Text = "Load 1"
        START.PRINCIPALE.Label91.Text = "Load 2"
        START.PRINCIPALE.Label89.Text = "Load 3"
        START.PRINCIPALE.Label94.Text = "Load 4"
        START.PRINCIPALE.Label92.Text = "Load 5"
        START.PRINCIPALE.Label90.Text = "Load 6"

        '-------------------------------------------------------------------------
        ' SECTIONS
        '-------------------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(4).Text = "Sections"

        ' TabeControl2 page indices 0 to 7 match the Italian routine one for one.
        START.PRINCIPALE.TabeControl2.TabPages.Item(0).Text = "Rectangular"
        START.PRINCIPALE.Label54.Text = "Name"
        START.PRINCIPALE.Label55.Text = "Section"
        START.PRINCIPALE.Button6.Text = "Save Section"
        START.PRINCIPALE.Button5.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(1).Text = "IPE/HE/UPN"
        START.PRINCIPALE.Label138.Text = "Name"
        START.PRINCIPALE.Label137.Text = "Section"
        ' This caption and the footprint caption on the custom page use the same string in both
        ' routines.
        START.PRINCIPALE.Label126.Text = "Profili"
        START.PRINCIPALE.Label136.Text = "Inertia X"
        START.PRINCIPALE.Label135.Text = "Inertia Y"
        START.PRINCIPALE.Label134.Text = "Inertia Z"
        START.PRINCIPALE.Button41.Text = "Save Section"
        START.PRINCIPALE.Button40.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(2).Text = "Tube Rect"
        START.PRINCIPALE.Label154.Text = "Name"
        START.PRINCIPALE.Label153.Text = "Section"
        START.PRINCIPALE.Button51.Text = "Save Section"
        START.PRINCIPALE.Button50.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(3).Text = "Circular"
        START.PRINCIPALE.Label162.Text = "Name"
        START.PRINCIPALE.Label161.Text = "Section"
        START.PRINCIPALE.Button53.Text = "Save Section"
        START.PRINCIPALE.Button52.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(4).Text = "Tube Circ"
        START.PRINCIPALE.Label159.Text = "Name"
        START.PRINCIPALE.Label158.Text = "Section"
        START.PRINCIPALE.Button55.Text = "Save Section"
        START.PRINCIPALE.Button54.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(5).Text = "T"
        START.PRINCIPALE.Label182.Text = "Name"
        START.PRINCIPALE.Label181.Text = "Section"
        START.PRINCIPALE.Button57.Text = "Save Section"
        START.PRINCIPALE.Button56.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(6).Text = "L"
        START.PRINCIPALE.Label192.Text = "Name"
        START.PRINCIPALE.Label191.Text = "Section"
        START.PRINCIPALE.Button59.Text = "Save Section"
        START.PRINCIPALE.Button58.Text = "Erase Section"

        START.PRINCIPALE.TabeControl2.TabPages.Item(7).Text = "Personal"
        START.PRINCIPALE.Label97.Text = "Name"
        START.PRINCIPALE.Label95.Text = "Section"
        START.PRINCIPALE.Label121.Text = "Impronta Fondaz."
        START.PRINCIPALE.Label102.Text = "Area"
        START.PRINCIPALE.Label58.Text = "Inertia X"
        START.PRINCIPALE.Label30.Text = "Inertia Y"
        START.PRINCIPALE.Label99.Text = "Inertia Z"
        START.PRINCIPALE.Button33.Text = "Save Section"
        START.PRINCIPALE.Button32.Text = "Erase Section"

        '-------------------------------------------------------------------------
        ' MATERIALS
        '-------------------------------------------------------------------------

        START.PRINCIPALE.TabControl1.TabPages.Item(5).Text = "Materials"
        START.PRINCIPALE.TabControl3.TabPages.Item(0).Text = "Materials"
        START.PRINCIPALE.Label59.Text = "Name"
        START.PRINCIPALE.Label60.Text = "Material"
        START.PRINCIPALE.Label61.Text = "Specific Weight"
        ' The caption text is the only place the name of the elastic modulus appears; the value
        ' fields are not touched.
        START.PRINCIPALE.Label62.Text = "Module E"

        START.PRINCIPALE.RadioButtonCalces.Text = "Concrete"
        START.PRINCIPALE.RadioButtonAcciaio.Text = "Steel"
        START.PRINCIPALE.RadioButtonMatPers.Text = "Personal"

        START.PRINCIPALE.Button8.Text = "New Material"
        START.PRINCIPALE.Button7.Text = "Erase Material"

        '-----------------------------------------------------------------
        ' LOADS
        '-----------------------------------------------------------------

        START.PRINCIPALE.TabControl1.TabPages.Item(6).Text = "Loads"
        ' Index 0 is the distributed-load page and index 1 the concentrated-load page, as in the
        ' Italian routine.
        START.PRINCIPALE.TabControl4.TabPages.Item(0).Text = "Distribuited"
        START.PRINCIPALE.Label64.Text = "Name"
        START.PRINCIPALE.Label65.Text = "Load"

        START.PRINCIPALE.Button36.Text = "Display Loads"
        START.PRINCIPALE.Button37.Text = "No Display"
        START.PRINCIPALE.Label118.Text = "Scale"
        START.PRINCIPALE.OptionButtonCarXDis.Text = "Torsion X"
        START.PRINCIPALE.OptionButtonCarYDis.Text = "Bending Y"
        START.PRINCIPALE.OptionButtonCarZDis.Text = "Bending Z"
        START.PRINCIPALE.OptionButtonCarDisPer.Text = "Permanent"
        START.PRINCIPALE.OptionButtonCarDisVar.Text = "Variable"
        START.PRINCIPALE.OptionButtonCarDisAcc.Text = "Accidental"
        ' As with the Italian caption, the unit is display text only and implies no conversion.
        START.PRINCIPALE.Label66.Text = "Value Kg/cmq"
        START.PRINCIPALE.Button9.Text = "New Load"
        START.PRINCIPALE.Button10.Text = "Erase Load"

        START.PRINCIPALE.TabControl4.TabPages.Item(1).Text = "Concentrated"
        START.PRINCIPALE.Label69.Text = "Name"
        START.PRINCIPALE.Label70.Text = "Load"
        START.PRINCIPALE.Button39.Text = "Display Loads"
        START.PRINCIPALE.Button38.Text = "No Display"
        START.PRINCIPALE.Label119.Text = "Scale"
        ' The six direction and moment options follow, in the same order as the Italian block.
        START.PRINCIPALE.GroupBox10.Text = "Node Loads"
        START.PRINCIPALE.OptionButtonCarConX.Text = "Direction X"
        START.PRINCIPALE.OptionButtonCarConY.Text = "Direction Y"
        START.PRINCIPALE.OptionButtonCarConZ.Text = "Direction Z"
        START.PRINCIPALE.OptionButtonCarMomX.Text = "Moment Axys X"
        START.PRINCIPALE.OptionButtonCarMomY.Text = "Moment Axys Y"
        START.PRINCIPALE.OptionButtonCarMomZ.Text = "Moment Axys Z"
        START.PRINCIPALE.OptionButtonCarConPer.Text = "Permanent"
        START.PRINCIPALE.OptionButtonCarConVar.Text = "Variable"
        START.PRINCIPALE.OptionButtonCarConAcc.Text = "Accidental"
        START.PRINCIPALE.Label68.Text = "Value Kg"
        START.PRINCIPALE.Button14.Text = "New Load"
        START.PRINCIPALE.Button13.Text = "Erase Load"

        '-----------------------------------------------------------------
        ' CALCULATIONS
        '-----------------------------------------------------------------
        START.PRINCIPALE.TabControl1.TabPages.Item(7).Text = "Calc"
        START.PRINCIPALE.TabControl5.TabPages.Item(0).Text = "Static Calc"
        START.PRINCIPALE.Button18.Text = "Calc"
        START.PRINCIPALE.Label41.Text = "Scale N"
        START.PRINCIPALE.Label108.Text = "Scale Ty"
        START.PRINCIPALE.Label128.Text = "Scale Tz"
        START.PRINCIPALE.Label43.Text = "Scale Mx"
        START.PRINCIPALE.Label46.Text = "Scale My"
        START.PRINCIPALE.Label122.Text = "Scale Mz"

        START.PRINCIPALE.Button19.Text = "Display Diagrams"
        START.PRINCIPALE.Button27.Text = "Erase Diagrams"
        ' Scale captions follow the Italian assignment to Label124 and Label130.
        START.PRINCIPALE.Label124.Text = "Scale"
        START.PRINCIPALE.Label130.Text = "Scale Z:"
        START.PRINCIPALE.Button35.Text = "Display Spost"
        START.PRINCIPALE.Button34.Text = "Erase Spost"
        START.PRINCIPALE.Button62.Text = "Display Deformation"
        START.PRINCIPALE.Button61.Text = "Erase Deformation"
        START.PRINCIPALE.TabControl5.TabPages.Item(1).Text = "Modal Analysis"
        START.PRINCIPALE.GroupBox24.Text = "Complete Modal Analysis"

        START.PRINCIPALE.Button45.Text = "Modal Analysis"
        ' The modal displaced-shape buttons Button29 and Button43 are labelled as a draw and erase
        ' pair.
        START.PRINCIPALE.Button29.Text = "Modal Spost"
        START.PRINCIPALE.Button43.Text = "Erase Modal Spost"
        START.PRINCIPALE.Button42.Text = "Export Modal Data"

        START.PRINCIPALE.GroupBox21.Text = "Exciting Modal Mass"

        START.PRINCIPALE.Button48.Text = "Modal Mass"
        ' As in the Italian routine, this overwrites the combo box's current text value, so
        ' switching language also resets what it shows.
        START.PRINCIPALE.ComboBoxCombCar1.Text = "Self Weight"

        START.PRINCIPALE.TabControl5.TabPages.Item(2).Text = "Load Comb"
        ' The load combination captions use the same controls as the Italian block.
        START.PRINCIPALE.Label229.Text = "Active Combination"
        START.PRINCIPALE.GroupBox33.Text = "Comb load"
        START.PRINCIPALE.Label226.Text = "Name"
        START.PRINCIPALE.Label225.Text = "Load Cases"
        START.PRINCIPALE.Button64.Text = "Save Combo Loads"
        START.PRINCIPALE.Button63.Text = "Erase Combo Loads"
        START.PRINCIPALE.ButtonViewComboLoads.Text = "View Comb Loads"
        START.PRINCIPALE.Button46.Text = "No View"

        ' The closing block sets the same ten buttons as the Italian routine, after the
        ' calculation tab.
        START.PRINCIPALE.NascondiButton.Text = "Hide STRUCTURA"
        START.PRINCIPALE.Button23.Text = "Numbers Elements"
        START.PRINCIPALE.Button24.Text = "Erase N Elements"
        START.PRINCIPALE.Button26.Text = "Numbers Nodes"
        START.PRINCIPALE.Button25.Text = "Erase N Nodes"
        START.PRINCIPALE.Button17.Text = "Update Structure"
        START.PRINCIPALE.Button16.Text = "Reload Element"
        START.PRINCIPALE.Button21.Text = "3D Structure"
        START.PRINCIPALE.Button22.Text = "Erase 3D Stru"
    End Sub
    
End Module
