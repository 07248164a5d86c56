; Remplaçant du microcode du Disc 2 (ROM du Z80 de l'unité de disquettes, D800K.BIN et sa
; variante de debug D8DBK.BIN) : ce n'est pas le microcode d'origine, seulement un petit
; serveur de secteurs écrit pour l'émulateur, avec les ports que lui donne src/Disc2.vb.
; Fichiers : D800K.BIN D8DBK.BIN
;
; Protocole avec l'Hector (ports F0h-F2h côté Hector) :
;   Hector -> Disc 2, un octet : attendre IN (F2h) bit 5 = 0, OUT (F0h),octet,
;                    OUT (F2h),02h puis OUT (F2h),06h.
;   Disc 2 -> Hector, un octet : attendre IN (F2h) bit 4 = 1, puis IN A,(F1h).
; Requêtes (premier octet envoyé par l'Hector) :
;   01h LIRE   : lecteur (0/1), face (0/1), piste, secteur (numéroté comme dans l'image : les
;                secteurs du Disc 2 partent de 0). Réponse : un octet d'état (00h = bon, sinon
;                non nul) puis, si bon, les 512 octets du secteur.
;   02h ECRIRE : lecteur, face, piste, secteur puis les 512 octets. Réponse : un octet d'état.
;   autre      : réponse FFh.
; Chaque requête passe par le uPD765 : Seek et Sense interrupt status, puis Read data ou Write
; data (MFM, N = 2), les octets passant un par un sur NMI par le port DMA, puis les 7 octets de
; résultat. L'état rendu est ST0 AND C0h (le code de fin d'ST0).

; Ports du Disc 2 (voir src/Disc2.vb)
FDC_ETAT        equ 10h     ; IN : état principal du uPD765
FDC_DONNEE      equ 11h     ; IN/OUT : registre de données du uPD765
FDC_DMA         equ 12h     ; IN/OUT : octet de secteur (DMA)
LIEN_DONNEE     equ 20h     ; IN : octet de l'Hector, OUT : octet pour l'Hector
LIEN_ETAT       equ 21h     ; b0 : octet de l'Hector en attente, b1 : octet pour l'Hector non pris
VERROU_RNMI     equ 30h     ; OUT b0 = 1 : INT et NMI du uPD765 autorisés

; RAM (la ROM occupe 0000h-3FFFh)
TAMPON          equ 4000h   ; le secteur de 512 octets
LECTEUR         equ 4200h
FACE            equ 4201h
PISTE           equ 4202h
SECTEUR         equ 4203h
FIN_INT         equ 4204h   ; mis à 1 par l'interruption du uPD765
RESULTAT        equ 4210h   ; les octets de résultat (ST0, ST1, ST2, C, H, R, N)

        org 0
        di
        ld sp,0
        im 1
        jp debut

; Interruption du uPD765 (mode 1) : fin de seek ou fin de transfert
        org 38h
        push af
        ld a,1
        ld (FIN_INT),a
        pop af
        ei
        reti

; NMI : un octet de secteur à passer ; IY donne le sens (nmi_lire ou nmi_ecrire).
; AF' et HL sont réservés à ces routines pendant un transfert.
        org 66h
        jp (iy)

nmi_lire:
        ex af,af'
        in a,(FDC_DMA)
        ld (hl),a
        inc hl
        ex af,af'
        retn

nmi_ecrire:
        ex af,af'
        ld a,(hl)
        out (FDC_DMA),a
        inc hl
        ex af,af'
        retn

debut:
        ld a,1
        out (VERROU_RNMI),a
        ld iy,nmi_lire
        ei
        ; Specify : SRT/HUT, HLT et mode DMA (ND = 0)
        ld a,03h
        call fdc_ecrit
        ld a,0DFh
        call fdc_ecrit
        ld a,02h
        call fdc_ecrit

boucle:
        call recoit
        cp 1
        jr z,lire
        cp 2
        jr z,ecrire
        ld a,0FFh
        call envoie
        jr boucle

lire:
        call parametres
        call cherche
        jr nz,lire_fin
        ld iy,nmi_lire
        ld a,46h                ; Read data, MFM
        call transfert
lire_fin:
        call envoie             ; l'état
        or a
        jr nz,boucle
        ld hl,TAMPON
        ld bc,512
lire_envoi:
        ld a,(hl)
        call envoie
        inc hl
        dec bc
        ld a,b
        or c
        jr nz,lire_envoi
        jr boucle

ecrire:
        call parametres
        ld hl,TAMPON
        ld bc,512
ecrire_recoit:
        call recoit
        ld (hl),a
        inc hl
        dec bc
        ld a,b
        or c
        jr nz,ecrire_recoit
        call cherche
        jr nz,ecrire_fin
        ld iy,nmi_ecrire
        ld a,45h                ; Write data, MFM
        call transfert
ecrire_fin:
        call envoie
        jr boucle

; Reçoit lecteur, face, piste, secteur
parametres:
        ld hl,LECTEUR
        ld b,4
param1:
        call recoit
        ld (hl),a
        inc hl
        djnz param1
        ret

; Octet d'unité du uPD765 : face * 4 + lecteur
unite:
        ld a,(FACE)
        and 1
        add a,a
        add a,a
        ld b,a
        ld a,(LECTEUR)
        and 3
        or b
        ret

; Seek sur la piste demandée puis Sense interrupt status. Rend A = état, Z si bon.
cherche:
        xor a
        ld (FIN_INT),a
        ld a,0Fh                ; Seek
        call fdc_ecrit
        call unite
        call fdc_ecrit
        ld a,(PISTE)
        call fdc_ecrit
        call attend_int
        ld a,08h                ; Sense interrupt status
        call fdc_ecrit
        ld hl,RESULTAT
        call fdc_resultat
        ld a,(RESULTAT+1)       ; la piste atteinte
        ld b,a
        ld a,(PISTE)
        cp b
        ld a,0C0h
        ret nz
        ld a,(RESULTAT)
        and 0C0h
        ret

; Read data (A = 46h) ou Write data (A = 45h) du secteur demandé, IY déjà placé.
; Rend A = état (ST0 AND C0h).
transfert:
        ld c,a
        xor a
        ld (FIN_INT),a
        ld a,c
        call fdc_ecrit
        call unite
        call fdc_ecrit
        ld a,(PISTE)            ; C
        call fdc_ecrit
        ld a,(FACE)             ; H
        call fdc_ecrit
        ld a,(SECTEUR)          ; R
        call fdc_ecrit
        ld a,2                  ; N : 512 octets
        call fdc_ecrit
        ld a,(SECTEUR)          ; EOT
        call fdc_ecrit
        ld a,2Ah                ; GPL
        call fdc_ecrit
        ld hl,TAMPON            ; pointeur des NMI, avant le dernier octet de commande
        ld a,0FFh               ; DTL
        call fdc_ecrit
        call attend_int
        ld hl,RESULTAT
        call fdc_resultat
        ld a,(RESULTAT)
        and 0C0h
        ret

; Attend l'interruption du uPD765 (HL peut servir aux NMI pendant ce temps)
attend_int:
        ld a,(FIN_INT)
        or a
        jr z,attend_int
        ret

; Envoie A au uPD765 dès qu'il accepte un octet (RQM = 1, DIO = 0)
fdc_ecrit:
        ld c,a
fdc_ecrit1:
        in a,(FDC_ETAT)
        and 0C0h
        cp 80h
        jr nz,fdc_ecrit1
        ld a,c
        out (FDC_DONNEE),a
        ret

; Lit les octets de résultat en (HL) tant que le uPD765 en présente (RQM = 1, DIO = 1)
fdc_resultat:
        in a,(FDC_ETAT)
        and 0C0h
        cp 0C0h
        ret nz
        in a,(FDC_DONNEE)
        ld (hl),a
        inc hl
        jr fdc_resultat

; Attend un octet de l'Hector, rendu dans A
recoit:
        in a,(LIEN_ETAT)
        rrca
        jr nc,recoit
        in a,(LIEN_DONNEE)
        ret

; Envoie A à l'Hector quand le précédent a été pris (A est conservé)
envoie:
        push af
envoie1:
        in a,(LIEN_ETAT)
        and 2
        jr nz,envoie1
        pop af
        out (LIEN_DONNEE),a
        ret

        end
