; Remplaçant du lecteur de film "Player.bin" de l'interface HectorDuino (commande VIDEO,
; avec le son) : ce n'est pas le programme d'origine, seulement un petit lecteur écrit pour
; l'émulateur. src/Arduino.vb (VIDEO) le charge en 8000h par la trame 02h, micro.bin le lance
; sur la trame 0Dh par un CALL, et il revient au terminal par RET à la fin du film.
; Fichiers : Player.bin
; (playerm.asm reprend ce source sans le son, pour PlayerM.bin et VIDEOM.)
;
; Le film (fait par src/Convertisseur.vb) est une suite d'enregistrements de 4 octets :
;   [0, adrH, adrL, v]    : écrit v à l'adresse (mémoire vidéo, ou 1000h / 1800h pour la
;                           palette, 0804h pour la basse résolution, BFFFh pour le remplissage) ;
;   [d, v1, v2, v3]       : écrit v1, v2, v3 à partir du dernier octet écrit + d (d > 0) ;
;   [0, 01h, 01h, 0]      : fin du film.
; Avec le son, le premier octet porte aussi deux échantillons d'un bit (bits 7 puis 6) et d
; tient dans les bits 0 à 5 ; ils vont au haut-parleur (bit 7 de 1800h, avec les couleurs 1
; et 3 gardées à part).
; Réception (src/Arduino.vb, VIDEO pas 12) : le premier octet du film arrive signalé
; (IN (F2h) bit 4) ; ensuite chaque octet se demande en écrivant 4, 3, 2 puis 1 en F0h (sans
; le signal du bit 2 de F2h) et se lit aussitôt en F1h.

        if not defined SON
SON     equ 1
        endif
COUL_13 equ 33h             ; couleurs 1 et 3 du terminal (voir micro.asm)

        org 8000h

JOUEUR: di
        if SON
        ld a,COUL_13
        ld (OMBRE),a
        endif
        ld hl,0C000h
ATTEND: in a,(0F2h)
        bit 4,a
        jr z,ATTEND
        in a,(0F1h)
        jr OCTET0
SUIVANT:
        ld a,4
        out (0F0h),a
        in a,(0F1h)
OCTET0: ld c,a
        if SON
        and 80h             ; premier échantillon
        call HP
        endif
        ld a,3
        out (0F0h),a
        in a,(0F1h)
        ld d,a
        ld a,2
        out (0F0h),a
        in a,(0F1h)
        ld e,a
        if SON
        ld a,c              ; second échantillon
        add a,a
        and 80h
        call HP
        endif
        ld a,1
        out (0F0h),a
        in a,(0F1h)
        ld b,a
        ld a,c
        if SON
        and 3Fh
        else
        or a
        endif
        jr z,LONG
        add a,l             ; enregistrement court
        ld l,a
        adc a,h
        sub l
        ld h,a
        ld (hl),d
        inc hl
        ld (hl),e
        inc hl
        ld (hl),b
        jr SUIVANT
LONG:   ex de,hl            ; enregistrement long
        ld a,h
        dec a
        ret z               ; adresse 01xxh : fin du film
        ld (hl),b
        if SON
        ld a,h
        cp 18h
        jr nz,SUIVANT
        ld a,l
        or a
        jr nz,SUIVANT
        ld a,b              ; nouvelles couleurs 1 et 3
        and 7Fh
        ld (OMBRE),a
        endif
        jr SUIVANT

        if SON
HP:     push bc
        ld b,a
        ld a,(OMBRE)
        or b
        ld (1800h),a
        pop bc
        ret

OMBRE:  db COUL_13
        endif

        end JOUEUR
