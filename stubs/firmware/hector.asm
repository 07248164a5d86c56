; Remplaçant du micrologiciel (ROM) des ordinateurs Hector : HR Plus, HRX, MX40, MX80,
; Mini-disque (MD) et HectorDuino. Ce n'est pas la ROM d'origine (BASIC, moniteur...) : un petit
; programme écrit pour l'émulateur, qui initialise l'écran, affiche une bannière avec sa propre
; police, fait l'écho du clavier et sait démarrer un programme depuis la cassette, la disquette
; (Disc 2 ou MD) ou l'interface HectorDuino.
; Assemblage : pasmo --bin hector.asm hector.rom (une seule image sert toutes les pages et tous
; les modèles : les pages 0, 1 et 2 sont identiques, le changement de page ne change donc rien).
; Fichiers : hector2hrp.rom hector2hrx.rom mx40c_page0.rom mx40c_page1.rom mx40c_page2.rom mx80c_page0.rom mx80c_page1.rom mx80c_page2.rom rommd1.bin rommd2.bin
;
; Matériel utilisé (tel que l'émulateur le décode) :
;   1000h  écriture : bits 0-2 couleur 0, bits 3-5 couleur 2, bit 6 moteur du magnétophone
;   1800h  écriture : bits 0-2 couleur 1, bits 3-5 couleur 3
;   0808h  écriture : haute résolution (sauf MX80), page vidéo 0 ; 0800h : page vidéo 1
;          (C000h-F8FFh écrit alors la mémoire vidéo : 64 octets par ligne, 4 points par octet,
;          point de gauche dans les bits 0-1)
;   3000h  écriture 38h : sélection du magnétophone ; lecture : compteur 7 bits, +32 dans
;          l'amorce, +19 pour un bit 1, +9 pour un bit 0, bits de poids faible d'abord
;   3800h-3806h lecture : rangées du clavier, actives à 0
;   ports F0h/F1h/F2h : liaison avec le Disc 2 ou l'HectorDuino ; ports 4 à 8 : WD1793 du MD
;
; Points d'entrée pour les programmes chargés :
;   RST 08h  affiche le caractère A          RST 10h  envoie A sur la liaison (Cy=1 : délai)
;   RST 18h  reçoit A de la liaison (Cy=1 : délai)   RST 20h  A = touche enfoncée (0 : aucune)
;
; Démarrages :
;   CTRL-K  cassette : lit les blocs (longueur, octets) ; en-tête de 5 octets : adresse,
;           longueur, type. FFh : données chargées à l'adresse ; FEh : remplissage ; FDh :
;           adresse de lancement et de pile, on y saute. Sans bloc FDh : lancement à l'adresse
;           du premier chargement, à la fin de la bande.
;   CTRL-D  disquette : lecteur 0, face 0, piste 0, secteur 0 (Disc 2 : commande 01h, lecteur,
;           face, piste, secteur, puis état et 512 octets) ou secteur 1 (MD, WD1793), chargé en
;           5000h puis lancé en 5000h.
;   CTRL-A  HectorDuino : envoie AAh ; micro.bin arrive octet par octet. Ses 4 premiers octets
;           sont son adresse de chargement et la longueur du code qui suit (poids faible
;           d'abord) ; le code est rangé à cette adresse puis lancé.
;
; Modèle : seul le MD relit dans le registre de piste du WD1793 (port 5) ce qu'on y écrit ; sur
; le MX80 seul, 080Ch ne fait pas passer en basse résolution, et la trame garde sa longueur. Les
; autres ne se distinguent pas : les trois démarrages sont offerts partout, celui qui ne convient
; pas s'arrête sur "PAS DE REPONSE" après quelques secondes.
; RAM utilisée : 4000h-40FFh (variables et pile). Écran : 28 colonnes sur 26 lignes de 8 x 8.

; Variables en RAM (page 4000h, sous la pile)
TOPS    equ 4000h           ; compteur de trames (2 octets), avancé par l'interruption
CURX    equ 4002h           ; colonne du curseur (1-28)
CURY    equ 4003h           ; ligne du curseur (1-26)
DERNT   equ 4004h           ; dernière touche vue
MODELE  equ 4005h           ; 0 : autre, 1 : MX80, 2 : MD
C1000   equ 4006h           ; copie de l'octet écrit en 1000h
K7ADR   equ 4008h           ; adresse du premier chargement (0 : aucun)
K7RESTE equ 400Ah           ; octets de données encore attendus
ENTETE  equ 4010h           ; en-tête d'un bloc (cassette, micro.bin)
TNIB    equ 4020h           ; 16 octets : 4 points -> octet vidéo, à la couleur du stylo
PILE    equ 4100h
AMORCE  equ 5000h           ; secteur de démarrage
ECRAN   equ 0C000h
NCOL    equ 29              ; colonnes 1 à 28 : une case de marge à gauche et à droite
NLIG    equ 27              ; lignes 1 à 26, une ligne de marge en haut

        org 0
        di
        jp debut

        org 08h
        jp affc
        org 10h
        jp envoi
        org 18h
        jp recoit
        org 20h
        jp clavier

        org 38h                 ; interruption de trame
        push hl
        ld hl,(TOPS)
        inc hl
        ld (TOPS),hl
        pop hl
        ei
        reti

        org 66h
        retn

debut:  ld sp,PILE
        im 1
        ld a,1Ch                ; couleur 0 bleu, couleur 2 jaune, moteur arrêté
        ld (C1000),a
        ld (1000h),a
        ld a,37h                ; couleur 1 blanc, couleur 3 cyan
        ld (1800h),a
        xor a
        ld (MODELE),a
        ld (DERNT),a
        ld hl,0
        ld (TOPS),hl
; MD : le registre de piste du WD1793 (port 5) relit ce qu'on y écrit, ailleurs 0
        ld a,5Ah
        out (5),a
        in a,(5)
        cp 5Ah
        jr nz,pasmd
        xor a
        out (5),a
        ld a,2
        ld (MODELE),a
        jr video
; MX80 : 080Ch n'y passe pas en basse résolution, la trame reste longue
pasmd:  ei
        ld (080Ch),a
        halt                    ; la trame suivante suit la résolution
        ld a,(TOPS)
        ld e,a
        ld bc,0
mesure: inc bc
        ld a,(TOPS)
        cp e
        jr z,mesure             ; 35 T : ~1300 tours en basse résolution, ~2800 en haute
        ld a,b
        cp 8
        jr c,video
        ld a,1
        ld (MODELE),a
        out (41h),a             ; MX80 : haute résolution
video:  ld (0808h),a            ; haute résolution, page 0
        ld (0800h),a            ; page vidéo 1 en C000h
        ei
        call efface
        ld a,2
        call stylo
        ld hl,m_titre
        call texte
        ld a,3
        call stylo
        ld hl,m_mod
        call texte
        ld a,(MODELE)
        ld hl,m_autre
        or a
        jr z,mod1
        ld hl,m_mx80
        dec a
        jr z,mod1
        ld hl,m_md
mod1:   call texte
        ld a,1
        call stylo
        ld hl,m_aide
        call texte
        ld a,'_'
        call dessin

; Boucle principale : une lecture du clavier par trame, écho des nouvelles touches
boucle: halt
        call clavier
        ld hl,DERNT
        cp (hl)
        jr z,boucle
        ld (hl),a
        or a
        jr z,boucle
        ld b,a
        ld a,(3800h)
        bit 6,a                 ; CTRL
        ld a,b
        jr nz,ecrit
        cp 'K'
        jp z,k7
        cp 'D'
        jp z,disque
        cp 'A'
        jp z,arduino
        jr boucle
ecrit:  call echo
        jr boucle

; Écho avec curseur
echo:   push af
        ld a,' '
        call dessin
        pop af
        call affc
        ld a,'_'
        jp dessin

; Clavier : A = code de la première touche enfoncée (0 : aucune), hors SHIFT/CTRL/LOCK
clavier: push bc
        push de
        push hl
        ld hl,3800h
        ld de,tclav
cl1:    ld c,(hl)
        ld b,8
cl2:    rr c
        jr c,cl3
        ld a,(de)
        or a
        jr nz,cl4
cl3:    inc de
        djnz cl2
        inc l
        ld a,l
        cp 7
        jr nz,cl1
        xor a
cl4:    pop hl
        pop de
        pop bc
        ret

; ---------------------------------------------------------------- affichage
efface: ld hl,ECRAN
        ld de,ECRAN+1
        ld bc,3900h-1
        ld (hl),0
        ldir
        ld a,1
        ld (CURX),a
        ld (CURY),a
        ret

; stylo : couleur A (1 à 3) ; TNIB(n) = points de n (bit 3 à gauche) * couleur
stylo:  push bc
        push de
        push hl
        ld c,a
        ld hl,tnib1
        ld de,TNIB
        ld b,16
st1:    push bc
        ld b,c
        xor a
st2:    add a,(hl)
        djnz st2
        pop bc
        ld (de),a
        inc hl
        inc de
        djnz st1
        pop hl
        pop de
        pop bc
        ret

; texte : chaîne HL terminée par 0
texte:  ld a,(hl)
        or a
        ret z
        call affc
        inc hl
        jr texte

; affc : affiche A au curseur et avance ; 13 : ligne suivante, 8 : recule
affc:   push af
        push bc
        push de
        push hl
        and 7Fh
        cp 13
        jr z,af_rl
        cp 8
        jr z,af_rec
        cp ' '
        jr c,af_fin
        cp 60h
        jr c,af1
        sub 20h                 ; minuscules -> majuscules
af1:    call dessin
        ld a,(CURX)
        inc a
        ld (CURX),a
        cp NCOL
        jr c,af_fin
af_rl:  ld a,1
        ld (CURX),a
        ld a,(CURY)
        inc a
        cp NLIG
        jr c,af2
        ld hl,ECRAN+1024        ; défilement d'une ligne de texte (8 lignes de 64 octets)
        ld de,ECRAN+512
        ld bc,3200h             ; (NLIG-2) * 512
        ldir
        ld h,d
        ld l,e
        inc de
        ld bc,511
        ld (hl),0
        ldir
        ld a,NLIG-1
af2:    ld (CURY),a
        jr af_fin
af_rec: ld a,(CURX)
        dec a
        jr z,af_fin
        ld (CURX),a
        ld a,' '
        call dessin
af_fin: pop hl
        pop de
        pop bc
        pop af
        ret

; dessin : caractère A (20h-5Fh) à la position du curseur, sans avancer
dessin: push af
        push bc
        push de
        push hl
        sub ' '
        ld l,a
        ld h,0
        ld d,h
        ld e,l
        add hl,hl
        add hl,hl
        add hl,hl
        or a
        sbc hl,de               ; 7 octets par caractère
        ld de,police
        add hl,de
        ld a,(CURY)             ; DE = C000h + ligne * 512 + colonne * 2
        add a,a
        add a,ECRAN/256
        ld d,a
        ld a,(CURX)
        add a,a
        ld e,a
        ld b,7
de1:    ld a,(hl)
        inc hl
        call pose
        djnz de1
        xor a
        call pose
        pop hl
        pop de
        pop bc
        pop af
        ret

; pose : 8 points (bit 7 à gauche) en DE, DE+1 ; DE passe à la ligne suivante
pose:   push hl
        push af
        rrca
        rrca
        rrca
        rrca
        call nib
        inc de
        pop af
        call nib
        ld hl,63
        add hl,de
        ex de,hl
        pop hl
        ret
nib:    and 0Fh
        add a,TNIB and 0FFh
        ld l,a
        ld h,TNIB/256
        ld a,(hl)
        ld (de),a
        ret

; ---------------------------------------------------------------- liaison F0h-F2h
; attente : attend (IN F2h) and B = C ; Cy=1 après quelques secondes sans réponse
attente: ld hl,0
        ld d,16
at1:    in a,(0F2h)
        and b
        cp c
        ret z
        dec hl
        ld a,h
        or l
        jr nz,at1
        dec d
        jr nz,at1
        scf
        ret

envoi:  push bc
        push de
        push hl
        push af
        ld bc,2000h             ; bit 5 = 0 : le précédent a été pris
        call attente
        pop hl
        jr c,lfin
        ld a,h
        out (0F0h),a
        ld a,2
        out (0F2h),a
        ld a,6
        out (0F2h),a
        or a
lfin:   pop hl
        pop de
        pop bc
        ret

recoit: push bc
        push de
        push hl
        ld bc,1010h             ; bit 4 = 1 : un octet attend
        call attente
        jr c,lfin
        in a,(0F1h)
        jr lfin

; ---------------------------------------------------------------- disquette
disque: ld hl,m_disq
        call message
        ld a,(MODELE)
        cp 2
        jr z,dmd
        ld a,1                  ; Disc 2 : lecture lecteur 0, face 0, piste 0, secteur 0
        call envoi
        jr c,muet
        ld b,4
dq1:    ld a,0
        call envoi
        jr c,muet
        djnz dq1
        call recoit
        jr c,muet
        or a
        jr nz,errd
        ld hl,AMORCE
        ld de,512
dq2:    call recoit
        jr c,muet
        ld (hl),a
        inc hl
        dec de
        ld a,d
        or e
        jr nz,dq2
        jr lance

dmd:    ld a,20h                ; MD : page ROM 0, face 0
        out (8),a
        xor a
        out (4),a               ; restore
        out (5),a               ; piste 0
        inc a
        out (6),a               ; secteur 1
        ld a,80h
        out (4),a               ; lecture d'un secteur
        ld hl,AMORCE
dm1:    in a,(4)
        bit 0,a                 ; BUSY
        jr z,dm2
        bit 1,a                 ; DRQ
        jr z,dm1
        in a,(7)
        ld (hl),a
        inc hl
        jr dm1
dm2:    ld de,AMORCE+512
        or a
        sbc hl,de
        jr nz,errd
lance:  ld a,(AMORCE)
        or a
        jr z,vide
        jp AMORCE

errd:   ld hl,m_errd
        jr retour
vide:   ld hl,m_vide
        jr retour
muet:   ld hl,m_muet
retour: call texte
        ld a,'_'
        call dessin
        jp boucle

; message : va à la ligne et affiche HL
message: push hl
        ld a,13
        call echo
        pop hl
        jp texte

; ---------------------------------------------------------------- HectorDuino
arduino: ld hl,m_ard
        call message
        ld a,0AAh
        call envoi
        jr c,muet
        ld hl,ENTETE
        ld b,4
ar1:    call recoit
        jr c,muet
        ld (hl),a
        inc hl
        djnz ar1
        ld hl,(ENTETE)
        ld de,(ENTETE+2)
ar2:    ld a,d
        or e
        jr z,ar3
        call recoit
        jr c,muet
        ld (hl),a
        inc hl
        dec de
        jr ar2
ar3:    ld hl,(ENTETE)
        jp (hl)

; ---------------------------------------------------------------- cassette
k7:     ld hl,m_k7
        call message
        ld hl,0
        ld (K7ADR),hl
        ld a,(C1000)
        or 40h                  ; moteur en marche
        ld (1000h),a
        ld a,38h                ; 3000h lit le magnétophone
        ld (3000h),a
        ld a,(3000h)
        and 7Fh
        ld e,a
k7bloc: ld hl,ENTETE
        call bloc
        jr c,k7fin
        cp 5
        jp nz,k7err
        ld a,(ENTETE+4)
        cp 0FFh
        jr z,k7ff
        cp 0FEh
        jr z,k7fe
        cp 0FDh
        jr nz,k7err
        call moteur             ; FDh : pile et lancement
        ld hl,(ENTETE+2)
        ld a,h
        or l
        jr z,k7fd
        ld sp,hl
k7fd:   ld hl,(ENTETE)
        jp (hl)

k7ff:   ld hl,(ENTETE+2)        ; FFh : blocs de données jusqu'à la longueur annoncée
        ld (K7RESTE),hl
        ld hl,(K7ADR)
        ld a,h
        or l
        jr nz,k7f1
        ld hl,(ENTETE)
        ld (K7ADR),hl
k7f1:   ld hl,(ENTETE)
k7f2:   push hl
        ld hl,(K7RESTE)
        ld a,h
        or l
        pop hl
        jr z,k7bloc
        call bloc
        jr c,k7fin
        push hl                 ; reste -= longueur du bloc (0 : 256)
        ld hl,(K7RESTE)
        or a
        jr nz,k7f3
        dec h
        jr k7f4
k7f3:   neg
        ld c,a
        ld b,0FFh
        add hl,bc
k7f4:   ld (K7RESTE),hl
        bit 7,h
        pop hl
        jr z,k7f2
        jr k7bloc

k7fe:   ld hl,ENTETE+5          ; FEh : un bloc d'un octet, recopié (longueur) fois
        call bloc
        jr c,k7fin
        ld hl,(ENTETE)
        ld bc,(ENTETE+2)
k7e1:   ld a,b
        or c
        jr z,k7bloc
        ld a,(ENTETE+5)
        ld (hl),a
        inc hl
        dec bc
        jr k7e1

k7fin:  call moteur             ; fin de la bande
        ld hl,(K7ADR)
        ld a,h
        or l
        jr z,k7rien
        jp (hl)
k7rien: ld hl,m_pask7
        jp retour
k7err:  call moteur
        ld hl,m_errk7
        jp retour

moteur: ld a,(C1000)
        ld (1000h),a
        ret

; bloc : attend l'amorce puis lit un octet de longueur et autant d'octets en HL (0 : 256) ;
; HL avance ; A = longueur lue ; Cy=1 si rien ne vient (fin de bande). E = dernier compteur.
bloc:   ld bc,0
bl1:    call ecart              ; amorce : écarts de 32
        cp 26
        jr nc,bl2
        dec bc
        ld a,b
        or c
        jr nz,bl1
        scf
        ret
bl2:    call ecart
        cp 26
        jr nc,bl2
        call octet_a            ; premier bit déjà lu
        ld a,c
        push af
        ld b,a
bl3:    push bc
        call octet
        ld (hl),c
        inc hl
        pop bc
        djnz bl3
        pop af
        or a
        ret

; octet : 8 bits, poids faible d'abord, dans C ; octet_a : le premier écart est dans A
octet:  call ecart
octet_a: ld b,8
oc1:    cp 14                   ; 19 : bit 1, 9 : bit 0
        ccf
        rr c
        dec b
        ret z
        call ecart
        jr oc1

; ecart : une lecture de 3000h, A = écart avec la précédente (7 bits)
ecart:  ld a,(3000h)
        and 7Fh
        ld d,a
        sub e
        and 7Fh
        ld e,d
        ret

; ---------------------------------------------------------------- données
; points d'un quartet (bit 3 à gauche) en couleur 1 : bits 0-1 à gauche
tnib1:  db 00h,40h,10h,50h,04h,44h,14h,54h
        db 01h,41h,11h,51h,05h,45h,15h,55h

; clavier : rangées 3800h-3806h, bit 0 d'abord
tclav:  db '*',' ',13,0,8,0,0,0         ; *, espace, retour, tab, effacement, lock, ctrl, shift
        db '2','1','0','/','.','-',',','+'
        db 0,'9','8','7','6','5','4','3'
        db 'B','A',0,'?',0,'=',0,';'
        db 'J','I','H','G','F','E','D','C'
        db 'R','Q','P','O','N','M','L','K'
        db 'Z','Y','X','W','V','U','T','S'

m_titre: db "HECTOR - ROM DE REMPLACEMENT",13,0    ; 28 caractères : une ligne pleine passe seule à la suivante
m_mod:  db "MODELE : ",0
m_autre: db "HR+/HRX/MX40/DUINO",13,13,0
m_mx80: db "MX80",13,13,0
m_md:   db "MINI-DISQUE (MD)",13,13,0
m_aide: db "CTRL-K : CASSETTE (K7)",13
        db "CTRL-D : DISQUE",13
        db "CTRL-A : ARDUINO (SD)",13,13,0
m_k7:   db "LECTURE K7...",13,0
m_disq: db "DEMARRAGE DISQUE...",13,0
m_ard:  db "LIAISON ARDUINO...",13,0
m_errd: db "ERREUR DISQUE",13,0
m_vide: db "PAS DE SYSTEME",13,0
m_muet: db "PAS DE REPONSE",13,0
m_pask7: db "PAS DE K7",13,0
m_errk7: db "ERREUR K7",13,0

; police 5 x 7 dans une case de 8 x 8 (bits 6-2), caractères 20h à 5Fh
police:
        db 000h,000h,000h,000h,000h,000h,000h ; espace
        db 010h,010h,010h,010h,010h,000h,010h ; !
        db 028h,028h,000h,000h,000h,000h,000h ; "
        db 028h,028h,07Ch,028h,07Ch,028h,028h ; #
        db 010h,03Ch,050h,038h,014h,078h,010h ; $
        db 060h,064h,008h,010h,020h,04Ch,00Ch ; %
        db 030h,048h,050h,020h,054h,048h,034h ; &
        db 010h,010h,020h,000h,000h,000h,000h ; '
        db 008h,010h,020h,020h,020h,010h,008h ; (
        db 020h,010h,008h,008h,008h,010h,020h ; )
        db 000h,010h,054h,038h,054h,010h,000h ; *
        db 000h,010h,010h,07Ch,010h,010h,000h ; +
        db 000h,000h,000h,000h,010h,010h,020h ; ,
        db 000h,000h,000h,07Ch,000h,000h,000h ; -
        db 000h,000h,000h,000h,000h,030h,030h ; .
        db 000h,004h,008h,010h,020h,040h,000h ; /
        db 038h,044h,04Ch,054h,064h,044h,038h ; 0
        db 010h,030h,010h,010h,010h,010h,038h ; 1
        db 038h,044h,004h,008h,010h,020h,07Ch ; 2
        db 07Ch,008h,010h,008h,004h,044h,038h ; 3
        db 008h,018h,028h,048h,07Ch,008h,008h ; 4
        db 07Ch,040h,078h,004h,004h,044h,038h ; 5
        db 018h,020h,040h,078h,044h,044h,038h ; 6
        db 07Ch,004h,008h,010h,020h,020h,020h ; 7
        db 038h,044h,044h,038h,044h,044h,038h ; 8
        db 038h,044h,044h,03Ch,004h,008h,030h ; 9
        db 000h,030h,030h,000h,030h,030h,000h ; :
        db 000h,030h,030h,000h,030h,010h,020h ; ;
        db 008h,010h,020h,040h,020h,010h,008h ; <
        db 000h,000h,07Ch,000h,07Ch,000h,000h ; =
        db 020h,010h,008h,004h,008h,010h,020h ; >
        db 038h,044h,004h,008h,010h,000h,010h ; ?
        db 038h,044h,004h,034h,054h,054h,038h ; @
        db 038h,044h,044h,07Ch,044h,044h,044h ; A
        db 078h,044h,044h,078h,044h,044h,078h ; B
        db 038h,044h,040h,040h,040h,044h,038h ; C
        db 070h,048h,044h,044h,044h,048h,070h ; D
        db 07Ch,040h,040h,078h,040h,040h,07Ch ; E
        db 07Ch,040h,040h,078h,040h,040h,040h ; F
        db 038h,044h,040h,05Ch,044h,044h,03Ch ; G
        db 044h,044h,044h,07Ch,044h,044h,044h ; H
        db 038h,010h,010h,010h,010h,010h,038h ; I
        db 01Ch,008h,008h,008h,008h,048h,030h ; J
        db 044h,048h,050h,060h,050h,048h,044h ; K
        db 040h,040h,040h,040h,040h,040h,07Ch ; L
        db 044h,06Ch,054h,054h,044h,044h,044h ; M
        db 044h,044h,064h,054h,04Ch,044h,044h ; N
        db 038h,044h,044h,044h,044h,044h,038h ; O
        db 078h,044h,044h,078h,040h,040h,040h ; P
        db 038h,044h,044h,044h,054h,048h,034h ; Q
        db 078h,044h,044h,078h,050h,048h,044h ; R
        db 03Ch,040h,040h,038h,004h,004h,078h ; S
        db 07Ch,010h,010h,010h,010h,010h,010h ; T
        db 044h,044h,044h,044h,044h,044h,038h ; U
        db 044h,044h,044h,044h,044h,028h,010h ; V
        db 044h,044h,044h,054h,054h,054h,028h ; W
        db 044h,044h,028h,010h,028h,044h,044h ; X
        db 044h,044h,028h,010h,010h,010h,010h ; Y
        db 07Ch,004h,008h,010h,020h,040h,07Ch ; Z
        db 038h,020h,020h,020h,020h,020h,038h ; [
        db 000h,040h,020h,010h,008h,004h,000h ; \
        db 038h,008h,008h,008h,008h,008h,038h ; ]
        db 010h,028h,044h,000h,000h,000h,000h ; ^
        db 000h,000h,000h,000h,000h,000h,07Ch ; _
