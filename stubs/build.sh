#!/usr/bin/env bash
# Construit les remplaçants de stubs/ dans le dossier donné (celui de Hector.exe) :
# les images ROM (Z80, pasmo) et les bibliothèques des appels Windows (C, gcc).
set -e
sortie=${1:?dossier de sortie}
ici=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$sortie"
# Chaque source Z80 nomme sur une ligne "; Fichiers : a.rom b.rom" les images qu'elle donne.
for src in "$ici"/firmware/*.asm; do
  [ -e "$src" ] || continue
  noms=$(sed -n 's/^; *Fichiers *: *//p' "$src" | head -n 1)
  [ -n "$noms" ] || continue
  tmp=$(mktemp)
  (cd "$ici/firmware" && pasmo --bin "$src" "$tmp")
  for n in $noms; do cp "$tmp" "$sortie/$n"; done
  rm -f "$tmp"
done
# Chaque source C nomme sur une ligne "// Fichier : nom.dll (options)" la bibliothèque qu'elle donne.
for src in "$ici"/native/*.c; do
  [ -e "$src" ] || continue
  ligne=$(sed -n 's#^// *Fichier *: *##p' "$src" | head -n 1)
  [ -n "$ligne" ] || continue
  nom=${ligne%% *}
  options=$(echo "$ligne" | sed -n 's/.*(\(.*\)).*/\1/p')
  gcc -shared -fPIC -O2 -o "$sortie/$nom" "$src" $options
done
# La table des touches par défaut
[ -s "$sortie/keyboard.ini" ] || { [ -e "$ici/../src/keyboard.ini" ] && cp "$ici/../src/keyboard.ini" "$sortie/"; } || true
