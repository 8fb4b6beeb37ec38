/* Stand-in for tgpiolib, the interface card's native configuration library, which cannot be had
 * here. Written from the calls in src/ConfigForm.vb, with only the functions that it calls.
 * The interface entries live in a plain text store: the file that TGPIO_STORE names (tgpio.store
 * in the current folder when it is unset), a "[number]" line for each entry followed by its
 * "Name=value" lines. Every call reads the file and every change writes it. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MAX_ENTRIES 64
#define MAX_PARAMS 32
#define TEXT 256

typedef struct { char name[TEXT], value[TEXT]; } param;
typedef struct { int num, count; param params[MAX_PARAMS]; } entry;

static entry entries[MAX_ENTRIES];
static int entry_count;

static const char *store_path(void)
{
    const char *path = getenv("TGPIO_STORE");
    return path ? path : "tgpio.store";
}

static void load(void)
{
    char line[2 * TEXT];
    char *eq;
    entry *e;
    FILE *f = fopen(store_path(), "r");

    entry_count = 0;
    if (!f)
        return;
    while (fgets(line, sizeof line, f)) {
        line[strcspn(line, "\r\n")] = 0;
        if (line[0] == '[' && entry_count < MAX_ENTRIES) {
            entries[entry_count].num = atoi(line + 1);
            entries[entry_count++].count = 0;
        } else if ((eq = strchr(line, '=')) && entry_count > 0) {
            e = &entries[entry_count - 1];
            if (e->count < MAX_PARAMS) {
                *eq = 0;
                snprintf(e->params[e->count].name, TEXT, "%s", line);
                snprintf(e->params[e->count++].value, TEXT, "%s", eq + 1);
            }
        }
    }
    fclose(f);
}

static int save(void)
{
    int i, j;
    FILE *f = fopen(store_path(), "w");

    if (!f)
        return 0;
    for (i = 0; i < entry_count; i++) {
        fprintf(f, "[%d]\n", entries[i].num);
        for (j = 0; j < entries[i].count; j++)
            fprintf(f, "%s=%s\n", entries[i].params[j].name, entries[i].params[j].value);
    }
    return fclose(f) == 0;
}

static entry *find(int intf_num)
{
    int i;
    for (i = 0; i < entry_count; i++)
        if (entries[i].num == intf_num)
            return &entries[i];
    return NULL;
}

static param *find_param(entry *e, const char *name)
{
    int i;
    for (i = 0; e && i < e->count; i++)
        if (strcmp(e->params[i].name, name) == 0)
            return &e->params[i];
    return NULL;
}

/* The value of a parameter of another entry than intf_num, or NULL. */
static const char *other_value(int i, int intf_num, const char *name)
{
    param *p = entries[i].num == intf_num ? NULL : find_param(&entries[i], name);
    return p ? p->value : NULL;
}

static int number_param(int intf_num, const char *name)
{
    param *p;
    load();
    p = find_param(find(intf_num), name);
    return p ? atoi(p->value) : -1;
}

int get_x2622_INTF_number(int rotary_switch, int *intf_num)
{
    char serial[16];
    param *p;
    int i;

    load();
    snprintf(serial, sizeof serial, "%d", rotary_switch);
    for (i = 0; i < entry_count; i++) {
        p = find_param(&entries[i], "SerialNumber");
        if (p && strcmp(p->value, serial) == 0) {
            *intf_num = entries[i].num;
            return 1;
        }
    }
    return 0;
}

/* The caller's buffer holds as many characters as the spaces it was filled with. */
int get_x2622_INTF_param(int intf_num, const char *name, char *value)
{
    size_t room = strlen(value), n;
    param *p;

    load();
    p = find_param(find(intf_num), name);
    if (!p)
        return 0;
    n = strlen(p->value) < room ? strlen(p->value) : room;
    memcpy(value, p->value, n);
    value[n] = 0;
    return 1;
}

int set_x2622_INTF_param(int intf_num, const char *name, const char *value)
{
    entry *e;
    param *p;

    load();
    e = find(intf_num);
    if (!e)
        return 0;
    p = find_param(e, name);
    if (!p) {
        if (e->count == MAX_PARAMS)
            return 0;
        p = &e->params[e->count++];
        snprintf(p->name, TEXT, "%s", name);
    }
    snprintf(p->value, TEXT, "%s", value);
    return save();
}

/* The lowest interface number that no entry holds; the entry itself is made by create. */
int get_x2622_INTF_new(int *intf_num)
{
    int num = 0;

    load();
    if (entry_count == MAX_ENTRIES)
        return 0;
    while (find(num))
        num++;
    *intf_num = num;
    return 1;
}

int create_x2622_INTF(int intf_num)
{
    load();
    if (find(intf_num) || entry_count == MAX_ENTRIES)
        return 0;
    entries[entry_count].num = intf_num;
    entries[entry_count++].count = 0;
    return save();
}

int remove_x2622_INTF(int intf_num)
{
    entry *e;

    load();
    e = find(intf_num);
    if (!e)
        return 0;
    *e = entries[--entry_count];
    return save();
}

int get_x2622_INTF_param_lu(int intf_num)
{
    return number_param(intf_num, "LU");
}

int get_x2622_INTF_param_delay(int intf_num)
{
    return number_param(intf_num, "Delay");
}

int is_valid_sicl_name(int intf_num, const char *name)
{
    const char *v;
    int i;

    load();
    for (i = 0; i < entry_count; i++)
        if ((v = other_value(i, intf_num, "Name")) && strcmp(v, name) == 0)
            return 0;
    return 1;
}

int is_valid_sicl_lu(int intf_num, int lu)
{
    const char *v;
    int i;

    if (lu < 0 || lu > 63)
        return 0;
    load();
    for (i = 0; i < entry_count; i++)
        if ((v = other_value(i, intf_num, "LU")) && atoi(v) == lu)
            return 0;
    return 1;
}
