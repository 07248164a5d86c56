// Fichier : winmm.dll ()
/*
 * Remplaçant de la bibliothèque Windows winmm.dll (multimédia) pour Mono sous Linux.
 * Le programme n'en appelle que timeGetTime (MainForm.vb) : le nombre de millisecondes
 * depuis le démarrage du système, sur 32 bits, lu comme un Integer côté VB.
 * Mono charge ce fichier, nommé exactement "winmm.dll", depuis le dossier de Hector.exe.
 */
#include <time.h>

int timeGetTime(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (int)(unsigned int)((unsigned long long)t.tv_sec * 1000ULL + (unsigned long long)t.tv_nsec / 1000000ULL);
}
