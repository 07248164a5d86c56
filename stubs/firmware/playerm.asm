; Remplaçant du lecteur de film "PlayerM.bin" de l'interface HectorDuino (commande VIDEOM,
; film sans le son) : le source de player.asm sans sa partie son.
; Fichiers : PlayerM.bin

SON     equ 0
        include "player.asm"
