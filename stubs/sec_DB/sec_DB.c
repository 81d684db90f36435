/* Stand-in for sec_DB.dll, the native library that 002 (deklaracije.vb) declares; written from 002's calls.
 * sec_DB() is the licence check at the start: this stand-in has no licence to grant and always refuses.
 * GetInstallationCode() gives no code. ispravnaFormula() and ispravnaFormulaObradaOkova() check a formula's
 * syntax and return 0 only for a well-formed one (1 otherwise). A formula is an arithmetic expression over
 * numbers (12, 2.5), the names of the formula legend (Legenda.vb), + - * /, unary + and -, and parentheses,
 * with blanks between tokens. A formula of an okov obrada may hold several such expressions, one a line.
 * The text arrives with one trailing space, as UTF-8: the Declares say Unicode, but VB passes a Declare's String
 * as a VBByRefStr, which Mono marshals as a char string whatever the charset. */
#include <stdlib.h>
#include <string.h>

static const char names[] = " "
    "VM SM SP FM STGO STDO STLE STDE STGL STPO KRGO KRDO KRLE KRDE KRGL KRPO GLK POK BRS BRP BRLS BRF "
    "BRK BRS1 BRP1 BRSP BRPD BRAR BRAK BRLV BRLH DULV DULH BRSL VST SST OST POST DUP1 DUS1 BRSPS1 BRSR1 "
    "DUP DUS BRSPS BRSR VKR SKR OKR POKR VRA SRA ORA PORA DUPR BRKO BRNA BRPR BRUP DUKLV DUKLH DULS SLS "
    "SMV1 SMV2 SMS1 SMS2 DUSP BRPG VRUC BRCL TPRECSPOJ BRSPDIL BRKOPR BRKONP BRNASNR BRNAPNR BRNASNP "
    "BRNAPNS BRUPSNP BRUPPNS BRUPSNR BRUPPNR FMKGO FMKDO FMKGL FMKPO DPKR BRPPOR BRNPOR DNRAR VKUTR "
    "SKUTR DVRNP DVRNK SMVR FMVR DKUTR DDUZKUT DDUZPRK DDVODJ DBPDV DBPJV DPZBK DPKOM DBVS DBKS DPZK DRV "
    "DSG DBZBS DBPPDV DBPPJV DBNPDV DBNPJV KGNB KDNB KNNB KZNB SPNB LMNB PLNB ALNB VJNB VDNB KGPL KDPL "
    "KNPL KZPL SPPL LMPL PLPL ALPL VJPL VDPL KGFL KDFL KNFL KZFL SPFL LMFL PLFL ALFL VJFL VDFL KGSP KDSP "
    "KNSP KZSP SPSP LMSP PLSP ALSP VJSP VDSP STDFL KOMPOZ RKUP KGVM KDVM KNVM KZVM SPVM LMVM PLVM ALVM "
    "VJVM VDVM KPUP LPUP RPZ DUZKOM KGSB KDSB KNSB KZSB SPSB LMSB PLSB ALSB VJSB VDSB KGOB KDOB KNOB "
    "KZOB SPOB LMOB PLOB ALOB VJOB VDOB UDUPO BRKV UDAK UDAR UDPR BRPSA BRPSP BRPSD DUPSA DUPSP DUPSD "
    "VPOZ SPOZ ";

typedef const unsigned char *cur;

static void blanks(cur *p, int lines)
{
    while (**p == ' ' || **p == '\t' || (lines && (**p == '\r' || **p == '\n'))) (*p)++;
}

static int expression(cur *p, int lines);

/* factor: [+|-] factor | number | name | ( expression ) */
static int factor(cur *p, int lines)
{
    blanks(p, lines);
    if (**p == '+' || **p == '-') { (*p)++; return factor(p, lines); }
    if (**p == '(') {
        (*p)++;
        if (!expression(p, 1)) return 0;
        blanks(p, 1);
        if (**p != ')') return 0;
        (*p)++;
        return 1;
    }
    if (**p >= '0' && **p <= '9') {
        while (**p >= '0' && **p <= '9') (*p)++;
        if (**p == '.') {
            (*p)++;
            if (!(**p >= '0' && **p <= '9')) return 0;
            while (**p >= '0' && **p <= '9') (*p)++;
        }
        return 1;
    }
    char name[64] = " ";
    size_t n = 1;
    while ((**p >= 'A' && **p <= 'Z') || (**p >= 'a' && **p <= 'z') || (**p >= '0' && **p <= '9')) {
        if (n < sizeof name - 2) name[n] = **p;
        n++; (*p)++;
    }
    if (n == 1 || n > sizeof name - 2) return 0;
    name[n] = ' '; name[n + 1] = 0;
    return strstr(names, name) != NULL;
}

/* expression: factor { (+|-|*|/) factor }; with lines 0 a line break ends it, except inside parentheses */
static int expression(cur *p, int lines)
{
    if (!factor(p, lines)) return 0;
    for (;;) {
        blanks(p, lines);
        if (**p != '+' && **p != '-' && **p != '*' && **p != '/') return 1;
        (*p)++;
        if (!factor(p, lines)) return 0;
    }
}

int ispravnaFormula(const char *formula)
{
    cur p = (cur)formula;
    if (!expression(&p, 1)) return 1;
    blanks(&p, 1);
    return *p != 0;
}

int ispravnaFormulaObradaOkova(const char *formula)
{
    cur p = (cur)formula;
    int any = 0;
    for (;;) {
        blanks(&p, 1);
        if (*p == 0) return !any;
        if (!expression(&p, 0)) return 1;
        any = 1;
        blanks(&p, 0);
        if (*p != 0 && *p != '\r' && *p != '\n') return 1;
    }
}

int sec_DB(void)
{
    return 1;
}

char *GetInstallationCode(int productID)
{
    (void)productID;
    return calloc(1, 1);
}
