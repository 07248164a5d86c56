// Fichier : User32.dll (-lX11 -lpthread -Wl,-z,nodelete)
/*
 * Remplaçant de la bibliothèque Windows User32.dll pour Mono sous Linux.
 * Le programme n'en appelle que GetAsyncKeyState (MainForm.vb, Clavier2 dans MainForm.Clavier.vb) :
 * pour un code de touche virtuelle Windows (VK_...), la valeur est négative (bit 15) tant que
 * la touche est enfoncée, et son bit 0 dit que la touche a été enfoncée depuis l'appel
 * précédent pour ce code (une frappe brève entre deux lectures n'est donc pas perdue ; un
 * enfoncement vieux de plus de 100 ms n'est plus rapporté, pour que les touches tapées dans
 * une boîte de dialogue, pendant que l'émulation attend, ne reviennent pas à sa reprise).
 * Mono charge ce fichier, nommé exactement "User32.dll", depuis le dossier de Hector.exe.
 *
 * L'état des touches vient du serveur X désigné par $DISPLAY (XQueryKeymap), lu toutes les
 * 2 ms par un fil d'exécution à part, sur sa propre connexion. Chaque code VK est traduit en
 * symboles X (keysyms), puis en codes de touche X selon la disposition du serveur : une touche
 * envoyée par xdotool (qui passe par les mêmes symboles) arrive donc sur le bon code VK.
 * Les touches de ponctuation VK_OEM_* suivent le clavier américain, comme les noms de
 * l'énumération Keys de .NET (OemSemicolon = ";", OemQuestion = "/", Oemplus = "=", ...).
 */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <pthread.h>
#include <string.h>
#include <time.h>

/* Jusqu'à deux symboles X par code VK (touche gauche et droite, Entrée et Entrée du pavé) */
static KeySym symboles[256][2];
static KeyCode codes[256][2];

static pthread_mutex_t verrou = PTHREAD_MUTEX_INITIALIZER;
static pthread_once_t une_fois = PTHREAD_ONCE_INIT;
static int ouvert = 0;
static char etat[32];              /* dernier XQueryKeymap */
static unsigned int appuis[256];   /* nombre d'enfoncements vus, par code de touche X */
static unsigned int vus[256];      /* par code VK : appuis comptés lors de l'appel précédent */
static long long instant[256];     /* par code de touche X : milliseconde du dernier enfoncement */

static long long millisecondes(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (long long)t.tv_sec * 1000 + t.tv_nsec / 1000000;
}

static void remplit_symboles(void)
{
    int i;
    symboles[0x08][0] = XK_BackSpace;
    symboles[0x09][0] = XK_Tab;
    symboles[0x0C][0] = XK_KP_Begin;
    symboles[0x0D][0] = XK_Return;   symboles[0x0D][1] = XK_KP_Enter;
    symboles[0x10][0] = XK_Shift_L;   symboles[0x10][1] = XK_Shift_R;
    symboles[0x11][0] = XK_Control_L; symboles[0x11][1] = XK_Control_R;
    symboles[0x12][0] = XK_Alt_L;     symboles[0x12][1] = XK_Alt_R;
    symboles[0x13][0] = XK_Pause;
    symboles[0x14][0] = XK_Caps_Lock;
    symboles[0x1B][0] = XK_Escape;
    symboles[0x20][0] = XK_space;
    symboles[0x21][0] = XK_Prior;
    symboles[0x22][0] = XK_Next;
    symboles[0x23][0] = XK_End;
    symboles[0x24][0] = XK_Home;
    symboles[0x25][0] = XK_Left;
    symboles[0x26][0] = XK_Up;
    symboles[0x27][0] = XK_Right;
    symboles[0x28][0] = XK_Down;
    symboles[0x29][0] = XK_Select;
    symboles[0x2B][0] = XK_Execute;
    symboles[0x2C][0] = XK_Print;
    symboles[0x2D][0] = XK_Insert;
    symboles[0x2E][0] = XK_Delete;
    symboles[0x2F][0] = XK_Help;
    for (i = 0; i <= 9; i++) {
        symboles[0x30 + i][0] = XK_0 + i;      /* chiffres de la rangée du haut */
        symboles[0x60 + i][0] = XK_KP_0 + i;   /* pavé numérique */
    }
    for (i = 0; i < 26; i++)
        symboles[0x41 + i][0] = XK_a + i;
    symboles[0x5B][0] = XK_Super_L;
    symboles[0x5C][0] = XK_Super_R;
    symboles[0x5D][0] = XK_Menu;
    symboles[0x6A][0] = XK_KP_Multiply;
    symboles[0x6B][0] = XK_KP_Add;
    symboles[0x6C][0] = XK_KP_Separator;
    symboles[0x6D][0] = XK_KP_Subtract;
    symboles[0x6E][0] = XK_KP_Decimal;
    symboles[0x6F][0] = XK_KP_Divide;
    for (i = 0; i < 24; i++)
        symboles[0x70 + i][0] = XK_F1 + i;
    symboles[0x90][0] = XK_Num_Lock;
    symboles[0x91][0] = XK_Scroll_Lock;
    symboles[0xA0][0] = XK_Shift_L;
    symboles[0xA1][0] = XK_Shift_R;
    symboles[0xA2][0] = XK_Control_L;
    symboles[0xA3][0] = XK_Control_R;
    symboles[0xA4][0] = XK_Alt_L;
    symboles[0xA5][0] = XK_Alt_R;     symboles[0xA5][1] = XK_ISO_Level3_Shift;  /* AltGr */
    symboles[0xBA][0] = XK_semicolon;     /* VK_OEM_1 */
    symboles[0xBB][0] = XK_equal;         /* VK_OEM_PLUS */
    symboles[0xBC][0] = XK_comma;         /* VK_OEM_COMMA */
    symboles[0xBD][0] = XK_minus;         /* VK_OEM_MINUS */
    symboles[0xBE][0] = XK_period;        /* VK_OEM_PERIOD */
    symboles[0xBF][0] = XK_slash;         /* VK_OEM_2 */
    symboles[0xC0][0] = XK_grave;         /* VK_OEM_3 */
    symboles[0xDB][0] = XK_bracketleft;   /* VK_OEM_4 */
    symboles[0xDC][0] = XK_backslash;     /* VK_OEM_5 */
    symboles[0xDD][0] = XK_bracketright;  /* VK_OEM_6 */
    symboles[0xDE][0] = XK_apostrophe;    /* VK_OEM_7 */
    symboles[0xE2][0] = XK_less;          /* VK_OEM_102, la touche < > des claviers européens */
}

/* Sous le verrou : la disposition du serveur peut changer (MappingNotify) */
static void calcule_codes(Display *d)
{
    int vk, j;
    for (vk = 0; vk < 256; vk++)
        for (j = 0; j < 2; j++)
            codes[vk][j] = symboles[vk][j] ? XKeysymToKeycode(d, symboles[vk][j]) : 0;
}

static void *veille(void *arg)
{
    Display *d = arg;
    char neuf[32];
    struct timespec pause = { 0, 2000000 };
    int kc, change;
    long long maintenant;
    XEvent ev;

    for (;;) {
        change = 0;
        while (XPending(d)) {
            XNextEvent(d, &ev);
            if (ev.type == MappingNotify) {
                XRefreshKeyboardMapping(&ev.xmapping);
                change = 1;
            }
        }
        XQueryKeymap(d, neuf);
        maintenant = millisecondes();
        pthread_mutex_lock(&verrou);
        if (change)
            calcule_codes(d);
        for (kc = 0; kc < 256; kc++)
            if ((neuf[kc >> 3] >> (kc & 7)) & 1 & ~(etat[kc >> 3] >> (kc & 7))) {
                appuis[kc]++;
                instant[kc] = maintenant;
            }
        memcpy(etat, neuf, sizeof etat);
        pthread_mutex_unlock(&verrou);
        nanosleep(&pause, NULL);
    }
    return NULL;
}

static void demarre(void)
{
    Display *d;
    pthread_t fil;

    remplit_symboles();
    d = XOpenDisplay(NULL);
    if (d == NULL)
        return;
    calcule_codes(d);
    XQueryKeymap(d, etat);
    if (pthread_create(&fil, NULL, veille, d) != 0)
        return;
    pthread_detach(fil);
    ouvert = 1;
}

short GetAsyncKeyState(int vKey)
{
    int j, bas = 0, recent = 0;
    unsigned int total = 0, kc;
    long long maintenant = millisecondes();
    short resultat;

    pthread_once(&une_fois, demarre);
    if (!ouvert || vKey <= 0 || vKey > 255)
        return 0;
    pthread_mutex_lock(&verrou);
    for (j = 0; j < 2; j++) {
        kc = codes[vKey][j];
        if (kc) {
            bas |= (etat[kc >> 3] >> (kc & 7)) & 1;
            total += appuis[kc];
            recent |= maintenant - instant[kc] < 100;
        }
    }
    resultat = (short)((bas ? 0x8000 : 0) | (total != vus[vKey] && recent ? 1 : 0));
    vus[vKey] = total;
    pthread_mutex_unlock(&verrou);
    return resultat;
}
