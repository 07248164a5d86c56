; Remplaçant du programme "micro.bin" de l'interface HectorDuino (lecteur de carte SD) : ce
; n'est pas le programme d'origine, seulement un petit terminal écrit pour l'émulateur. La
; ROM de l'Hector le reçoit de l'interface après la synchro AAh (src/Arduino.vb, pas 0 à 3)
; et le lance ; il obéit ensuite aux trames de src/Arduino.vb.
; Fichiers : micro.bin
; Le fichier commence par l'en-tête qu'attend la ROM (hector.asm, CTRL-A) : adresse de
; chargement puis longueur du code qui suit, poids faible d'abord ; le code est lancé à cette
; adresse.
;
; Lien avec l'interface (ports F0h-F2h de l'Hector, src/Hector.vb) :
;   interface -> Hector : attendre IN (F2h) bit 4 = 1, puis IN A,(F1h) (ce qui libère l'envoi).
;   Hector -> interface : attendre IN (F2h) bit 5 = 0, OUT (F0h),octet, OUT (F2h),02h puis
;                         OUT (F2h),06h (le bit 2 à 0 signale l'octet).
; Trames reçues (premier octet) :
;   00h GO    adrH adrL              : saute à l'adresse (un RET revient au terminal)
;   01h RESET                        : remet le terminal à zéro (couleurs, écran, plume)
;   02h LOAD  lngH lngL adrH adrL + lng octets : range en mémoire (82h : page vidéo)
;   03h SAVE  lngH lngL adrH adrL    : renvoie lng octets de la mémoire (83h : page vidéo)
;   04h CLS                          : efface l'écran
;   05h KEY                          : attend une touche et renvoie son code ASCII
;   06h car                          : affiche le caractère (13 retour, 10 ligne, 8 recul)
;   09h POKE  adrH adrL val          : écrit en mémoire (89h : page vidéo)
;   0Ah PEEK  adrH adrL              : renvoie l'octet lu (8Ah : page vidéo)
;   0Bh PEN   n                      : plume n (0 à 3)
;   0Dh                              : lance le lecteur de film chargé en 8000h (VIDEO)
;   0Fh 0Fh                          : joue un son : échange "D"/"T", un octet par échange,
;                                      bit 7 vers le haut-parleur (1800h), fin sur bit 0 à 1
;   autre                            : ignoré
; Écran : haute résolution 240 x 228 en 4 couleurs (page vidéo C000h, 64 octets par ligne,
; 2 bits par point, le point de gauche dans les bits de poids faible), 40 colonnes de 6 points
; sur 28 lignes de 8 points, avec sa propre fonte 5 x 7. Couleurs : 0 noir, 1 jaune, 2 blanc,
; 3 cyan. Clavier : lignes 3800h-3807h actives à 0.

ORIGINE         equ 0B000h  ; adresse de chargement et d'entrée
PILE            equ 0B000h  ; la pile descend sous le programme (BFFFh est écrit par les films)
LECTEUR_FILM    equ 8000h   ; où VIDEO et VIDEOM chargent Player.bin / PlayerM.bin
ECRAN           equ 0C000h
NB_COL          equ 40
NB_LIG          equ 28
COUL_02         equ 38h     ; 1000h : couleur 0 noir, couleur 2 blanc
COUL_13         equ 33h     ; 1800h : couleur 1 jaune, couleur 3 cyan (bit 7 : haut-parleur)

        org ORIGINE-4
        dw ORIGINE          ; en-tête pour la ROM
        dw FIN-ORIGINE

DEBUT:  di
        ld sp,PILE
        call INIT

; Boucle des trames : chaque commande revient ici par RET.
BOUCLE: ld (0800h),a        ; le processeur voit la page vidéo en C000h
        call RECOIT
        ld (COMMANDE),a
        ld hl,BOUCLE
        push hl
        bit 7,a             ; forme vidéo : seulement 82h, 83h, 89h, 8Ah
        jr z,BCL1
        and 7Fh
        cp 2
        ret c
        cp 4
        jr c,BCL1
        cp 9
        ret c
        cp 0Bh
        ret nc
BCL1:   cp 16
        ret nc
        add a,a
        ld e,a
        ld d,0
        ld hl,COMMANDES
        add hl,de
        ld a,(hl)
        inc hl
        ld h,(hl)
        ld l,a
        jp (hl)

COMMANDES:
        dw GO, INIT, LOAD, SAVE, CLS, KEY, CARAC, RIEN
        dw RIEN, POKE, PEEK, PEN, RIEN, FILM, RIEN, PLAY

; --- Le lien ---------------------------------------------------------------------------

; Reçoit un octet de l'interface dans A.
RECOIT: in a,(0F2h)
        bit 4,a
        jr z,RECOIT
        in a,(0F1h)
RIEN:   ret

; Envoie A à l'interface (A est perdu).
ENVOIE: push af
ENV1:   in a,(0F2h)
        bit 5,a
        jr nz,ENV1
        pop af
        out (0F0h),a
        ld a,02h
        out (0F2h),a
        ld a,06h
        out (0F2h),a
        ret

; Longueur puis adresse (poids fort d'abord) : BC = longueur, HL = adresse.
ENTETE: call RECOIT
        ld b,a
        call RECOIT
        ld c,a
ADRESSE:
        call RECOIT
        ld h,a
        call RECOIT
        ld l,a
        ret

; Page vue en C000h selon le bit 7 de la commande : 0 mémoire, 1 vidéo.
PAGE:   ld a,(COMMANDE)
        rlca
        jr c,PAGE1
        ld (0808h),a        ; page mémoire (et haute résolution)
        ret
PAGE1:  ld (0800h),a
        ret

; --- Les commandes ---------------------------------------------------------------------

GO:     call ADRESSE
        jp (hl)

LOAD:   call ENTETE
        call PAGE
LOAD1:  ld a,b
        or c
        ret z
        call RECOIT
        ld (hl),a
        inc hl
        dec bc
        jr LOAD1

SAVE:   call ENTETE
        call PAGE
SAVE1:  ld a,b
        or c
        ret z
        ld a,(hl)
        call ENVOIE
        inc hl
        dec bc
        jr SAVE1

POKE:   call ADRESSE
        call RECOIT
        ld b,a
        call PAGE
        ld (hl),b
        ret

PEEK:   call ADRESSE
        call PAGE
        ld a,(hl)
        jp ENVOIE

PEN:    call RECOIT
        and 3
        ld (PLUME),a
        jp TABLE_PLUME

CARAC:  call RECOIT
        jp AFFICHE

KEY:    ld a,'_'            ; curseur
        call DESSINE
        call TOUCHE
        push af
        ld a,' '
        call DESSINE
        pop af
        jp ENVOIE

FILM:   call LECTEUR_FILM
        jp INIT             ; le film a changé l'écran, les couleurs ou la résolution

PLAY:   call RECOIT         ; le second 0Fh
        ld e,'D'
PLAY1:  ld a,e
        out (0F0h),a        ; demande l'octet suivant (sans le signaler : l'interface
        in a,(0F1h)         ; regarde seulement la lettre)
        ld d,a
        and 80h
        or COUL_13
        ld (1800h),a
        bit 0,d
        jr nz,PLAY2
        ld a,e
        xor 'D' xor 'T'
        ld e,a
        jr PLAY1
PLAY2:  ld a,COUL_13
        ld (1800h),a
        ret

; Terminal à zéro : haute résolution, couleurs, plume 2, écran effacé.
INIT:   ld (0808h),a        ; haute résolution
        ld (0800h),a        ; page vidéo
        ld a,COUL_02
        ld (1000h),a
        ld a,COUL_13
        ld (1800h),a
        ld a,2
        ld (PLUME),a
        call TABLE_PLUME
CLS:    ld hl,ECRAN
        ld de,ECRAN+1
        ld bc,NB_LIG*512+256-1
        ld (hl),0
        ldir
        xor a
        ld (COL),a
        ld (LIG),a
        ret

; --- L'écran -----------------------------------------------------------------------------

; Affiche A à la position du curseur.
AFFICHE:
        cp 13
        jr z,RETOUR
        cp 10
        jr z,LIGNE
        cp 8
        jr z,RECUL
        cp 9
        jr nz,AFF1
        ld a,' '
AFF1:   cp ' '
        ret c
        cp 127
        ret nc
        push af
        ld a,(COL)
        cp NB_COL
        call z,LIGNE        ; retour à la ligne différé en fin de ligne
        pop af
        call DESSINE
        ld hl,COL
        inc (hl)
        ret

RETOUR: xor a
        ld (COL),a
        ret

LIGNE:  xor a
        ld (COL),a
        ld a,(LIG)
        inc a
        cp NB_LIG
        jr c,LIG1
        ld hl,ECRAN+512     ; défilement d'une ligne de texte
        ld de,ECRAN
        ld bc,512*(NB_LIG-1)
        ldir
        ld h,d
        ld l,e
        inc de
        ld (hl),0
        ld bc,511
        ldir
        ld a,NB_LIG-1
LIG1:   ld (LIG),a
        ret

RECUL:  ld a,(COL)
        or a
        ret z
        dec a
        ld (COL),a
        ld a,' '
        ; suite dans DESSINE

; Dessine le caractère A (32 à 126) en (COL, LIG) sans bouger le curseur.
; Une case fait 6 points : colonne paire, elle commence au début d'un octet ; impaire, au
; troisième point d'un octet, et elle occupe toujours deux octets.
DESSINE:
        sub ' '
        ld l,a
        ld h,0
        ld d,h
        ld e,l
        add hl,hl
        add hl,hl
        add hl,hl
        or a
        sbc hl,de           ; 7 octets par caractère
        ld de,FONTE
        add hl,de
        push hl
        ld a,(LIG)
        add a,a
        add a,ECRAN/256
        ld d,a
        ld a,(COL)
        ld c,a
        add a,a
        add a,c
        srl a
        ld e,a              ; DE = ECRAN + LIG*512 + (COL*3)/2
        pop hl
        ld b,8
DES1:   ld a,b
        dec a
        jr z,DES2           ; la huitième rangée est vide
        ld a,(hl)
        inc hl
DES2:   push hl
        push bc
        ld b,a
        bit 0,c
        jr nz,DES3
        rrca                ; colonne paire : points 0-3 puis 4-5
        rrca
        rrca
        rrca
        call QUARTET
        ld (de),a
        inc de
        ld a,b
        call QUARTET
        ld c,a
        ld a,(de)
        and 0F0h
        jr DES4
DES3:   rlca                ; colonne impaire : points 0-1 puis 2-5
        rlca
        call QUARTET
        and 0F0h
        ld c,a
        ld a,(de)
        and 0Fh
        or c
        ld (de),a
        inc de
        ld a,b
        rrca
        rrca
        call QUARTET
        ld c,a
        xor a
DES4:   or c
        ld (de),a
        ex de,hl
        ld bc,63
        add hl,bc           ; rangée suivante
        ex de,hl
        pop bc
        pop hl
        djnz DES1
        ret

; A (bits 0-3, bit 3 = point de gauche) -> octet écran de 4 points à la couleur de la plume.
QUARTET:
        push hl
        and 0Fh
        ld hl,TABLE
        add a,l
        ld l,a
        adc a,h
        sub l
        ld h,a
        ld a,(hl)
        pop hl
        ret

; Remplit TABLE pour la plume courante.
TABLE_PLUME:
        ld a,(PLUME)
        rrca
        rrca
        ld d,a              ; couleur dans les bits 6-7
        ld hl,TABLE
        ld c,0
TP1:    ld a,c
        add a,a
        add a,a
        add a,a
        add a,a
        ld b,4
        ld e,0
TP2:    srl e
        srl e
        add a,a             ; du point de gauche au point de droite
        jr nc,TP3
        push af
        ld a,e
        or d
        ld e,a
        pop af
TP3:    djnz TP2
        ld (hl),e
        inc hl
        inc c
        bit 4,c
        jr z,TP1
        ret

; --- Le clavier ----------------------------------------------------------------------------

; Attend qu'aucune touche ne soit enfoncée, puis une touche : A = son code ASCII.
TOUCHE: call EXPLORE
        jr nz,TOUCHE
TOU1:   call EXPLORE
        jr z,TOU1
        ret

; Code de la touche enfoncée dans A (Z et 0 si aucune). Ligne 0 : bit 7 Shift, 6 Ctrl, 5 Lock
; ne comptent pas seuls ; la ligne 7 (manettes) est ignorée.
EXPLORE:
        ld hl,3800h
        ld c,0
        ld a,(hl)
        cpl
        and 1Fh
        jr nz,EXP2
        ld b,6
EXP1:   inc hl
        ld a,c
        add a,8
        ld c,a
        ld a,(hl)
        cpl
        or a
        jr nz,EXP2
        djnz EXP1
        xor a
        ret
EXP2:   rrca
        jr c,EXP3
        inc c
        jr EXP2
EXP3:   ld hl,TOUCHES
        ld a,(3800h)
        rlca
        jr c,EXP4
        ld hl,TOUCHES_MAJ   ; Shift enfoncé
EXP4:   ld b,0
        add hl,bc
        ld a,(hl)
        or a
        ret

; Codes par ligne, du bit 0 au bit 7 (voir Clavier2 dans src/MainForm.Clavier.vb).
TOUCHES:
        db '*',' ',13,9,8,0,0,0
        db '2','1','0','/','.','-',',','+'
        db 0,'9','8','7','6','5','4','3'
        db 'b','a',0,'?',0,'=',0,';'
        db 'j','i','h','g','f','e','d','c'
        db 'r','q','p','o','n','m','l','k'
        db 'z','y','x','w','v','u','t','s'
TOUCHES_MAJ:
        db '*',' ',13,9,8,0,0,0
        db '"','>','<','@','&','_','#','+'
        db 0,')','(',':','!','%','$',27h
        db 'B','A',0,'?',0,'=',0,';'
        db 'J','I','H','G','F','E','D','C'
        db 'R','Q','P','O','N','M','L','K'
        db 'Z','Y','X','W','V','U','T','S'

; --- Données ---------------------------------------------------------------------------------

COMMANDE:       db 0
COL:            db 0
LIG:            db 0
PLUME:          db 2
TABLE:          ds 16

; Fonte 5 x 7 des caractères 32 à 126, une rangée par octet, points dans les bits 7 à 3.
FONTE:
        DB 000H,000H,000H,000H,000H,000H,000H   ; espace
        DB 020H,020H,020H,020H,020H,000H,020H   ; !
        DB 050H,050H,050H,000H,000H,000H,000H   ; "
        DB 050H,050H,0F8H,050H,0F8H,050H,050H   ; #
        DB 020H,078H,0A0H,070H,028H,0F0H,020H   ; $
        DB 0C0H,0C8H,010H,020H,040H,098H,018H   ; %
        DB 060H,090H,0A0H,040H,0A8H,090H,068H   ; &
        DB 020H,020H,040H,000H,000H,000H,000H   ; quote
        DB 010H,020H,040H,040H,040H,020H,010H   ; (
        DB 040H,020H,010H,010H,010H,020H,040H   ; )
        DB 000H,020H,0A8H,070H,0A8H,020H,000H   ; *
        DB 000H,020H,020H,0F8H,020H,020H,000H   ; +
        DB 000H,000H,000H,000H,060H,020H,040H   ; ,
        DB 000H,000H,000H,0F8H,000H,000H,000H   ; -
        DB 000H,000H,000H,000H,000H,060H,060H   ; .
        DB 000H,008H,010H,020H,040H,080H,000H   ; /
        DB 070H,088H,098H,0A8H,0C8H,088H,070H   ; 0
        DB 020H,060H,020H,020H,020H,020H,070H   ; 1
        DB 070H,088H,008H,010H,020H,040H,0F8H   ; 2
        DB 0F8H,010H,020H,010H,008H,088H,070H   ; 3
        DB 010H,030H,050H,090H,0F8H,010H,010H   ; 4
        DB 0F8H,080H,0F0H,008H,008H,088H,070H   ; 5
        DB 030H,040H,080H,0F0H,088H,088H,070H   ; 6
        DB 0F8H,008H,010H,020H,040H,040H,040H   ; 7
        DB 070H,088H,088H,070H,088H,088H,070H   ; 8
        DB 070H,088H,088H,078H,008H,010H,060H   ; 9
        DB 000H,060H,060H,000H,060H,060H,000H   ; :
        DB 000H,060H,060H,000H,060H,020H,040H   ; ;
        DB 010H,020H,040H,080H,040H,020H,010H   ; <
        DB 000H,000H,0F8H,000H,0F8H,000H,000H   ; =
        DB 040H,020H,010H,008H,010H,020H,040H   ; >
        DB 070H,088H,008H,010H,020H,000H,020H   ; ?
        DB 070H,088H,008H,068H,0A8H,0A8H,070H   ; @
        DB 070H,088H,088H,0F8H,088H,088H,088H   ; A
        DB 0F0H,088H,088H,0F0H,088H,088H,0F0H   ; B
        DB 070H,088H,080H,080H,080H,088H,070H   ; C
        DB 0E0H,090H,088H,088H,088H,090H,0E0H   ; D
        DB 0F8H,080H,080H,0F0H,080H,080H,0F8H   ; E
        DB 0F8H,080H,080H,0F0H,080H,080H,080H   ; F
        DB 070H,088H,080H,0B8H,088H,088H,078H   ; G
        DB 088H,088H,088H,0F8H,088H,088H,088H   ; H
        DB 070H,020H,020H,020H,020H,020H,070H   ; I
        DB 038H,010H,010H,010H,010H,090H,060H   ; J
        DB 088H,090H,0A0H,0C0H,0A0H,090H,088H   ; K
        DB 080H,080H,080H,080H,080H,080H,0F8H   ; L
        DB 088H,0D8H,0A8H,0A8H,088H,088H,088H   ; M
        DB 088H,088H,0C8H,0A8H,098H,088H,088H   ; N
        DB 070H,088H,088H,088H,088H,088H,070H   ; O
        DB 0F0H,088H,088H,0F0H,080H,080H,080H   ; P
        DB 070H,088H,088H,088H,0A8H,090H,068H   ; Q
        DB 0F0H,088H,088H,0F0H,0A0H,090H,088H   ; R
        DB 078H,080H,080H,070H,008H,008H,0F0H   ; S
        DB 0F8H,020H,020H,020H,020H,020H,020H   ; T
        DB 088H,088H,088H,088H,088H,088H,070H   ; U
        DB 088H,088H,088H,088H,088H,050H,020H   ; V
        DB 088H,088H,088H,0A8H,0A8H,0A8H,050H   ; W
        DB 088H,088H,050H,020H,050H,088H,088H   ; X
        DB 088H,088H,050H,020H,020H,020H,020H   ; Y
        DB 0F8H,008H,010H,020H,040H,080H,0F8H   ; Z
        DB 070H,040H,040H,040H,040H,040H,070H   ; [
        DB 000H,080H,040H,020H,010H,008H,000H   ; backslash
        DB 070H,010H,010H,010H,010H,010H,070H   ; ]
        DB 020H,050H,088H,000H,000H,000H,000H   ; ^
        DB 000H,000H,000H,000H,000H,000H,0F8H   ; _
        DB 040H,020H,010H,000H,000H,000H,000H   ; `
        DB 000H,000H,070H,008H,078H,088H,078H   ; a
        DB 080H,080H,0B0H,0C8H,088H,088H,0F0H   ; b
        DB 000H,000H,070H,080H,080H,088H,070H   ; c
        DB 008H,008H,068H,098H,088H,088H,078H   ; d
        DB 000H,000H,070H,088H,0F8H,080H,070H   ; e
        DB 030H,048H,040H,0E0H,040H,040H,040H   ; f
        DB 000H,078H,088H,088H,078H,008H,070H   ; g
        DB 080H,080H,0B0H,0C8H,088H,088H,088H   ; h
        DB 020H,000H,060H,020H,020H,020H,070H   ; i
        DB 010H,000H,030H,010H,010H,090H,060H   ; j
        DB 080H,080H,090H,0A0H,0C0H,0A0H,090H   ; k
        DB 060H,020H,020H,020H,020H,020H,070H   ; l
        DB 000H,000H,0D0H,0A8H,0A8H,088H,088H   ; m
        DB 000H,000H,0B0H,0C8H,088H,088H,088H   ; n
        DB 000H,000H,070H,088H,088H,088H,070H   ; o
        DB 000H,000H,0F0H,088H,0F0H,080H,080H   ; p
        DB 000H,000H,068H,098H,078H,008H,008H   ; q
        DB 000H,000H,0B0H,0C8H,080H,080H,080H   ; r
        DB 000H,000H,070H,080H,070H,008H,0F0H   ; s
        DB 040H,040H,0E0H,040H,040H,048H,030H   ; t
        DB 000H,000H,088H,088H,088H,098H,068H   ; u
        DB 000H,000H,088H,088H,088H,050H,020H   ; v
        DB 000H,000H,088H,088H,0A8H,0A8H,050H   ; w
        DB 000H,000H,088H,050H,020H,050H,088H   ; x
        DB 000H,000H,088H,088H,078H,008H,070H   ; y
        DB 000H,000H,0F8H,010H,020H,040H,0F8H   ; z
        DB 010H,020H,020H,040H,020H,020H,010H   ; {
        DB 020H,020H,020H,020H,020H,020H,020H   ; |
        DB 040H,020H,020H,010H,020H,020H,040H   ; }
        DB 000H,000H,040H,0A8H,010H,000H,000H   ; ~

FIN:
        end DEBUT
