/* Stand-in for the game, to try and test the position capture on Linux: a plain program named
   gta_sa that keeps the player's position where the reader looks. A 4-byte pointer at 0xB6F5F0
   leads to the player; at player+0x14 a 4-byte pointer leads to the player's matrix, whose x, y
   and z floats lie at +0x30, +0x34 and +0x38. The other bytes of the page are not zero, as in the
   game's memory.
   Usage: gta_sa X Y Z. Each further "x y z" line on standard input moves the player there; it runs
   until it is stopped. */
#define _GNU_SOURCE
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <unistd.h>

#define PAGE 0xB6F000u
#define PLAYER_POINTER 0xB6F5F0u
#define PLAYER 0xB6F700u
#define MATRIX 0xB6F900u

static void move_to(float x, float y, float z)
{
    float *position = (float *)(uintptr_t)(MATRIX + 0x30);
    position[0] = x;
    position[1] = y;
    position[2] = z;
    printf("player at %g %g %g\n", x, y, z);
    fflush(stdout);
}

int main(int argc, char **argv)
{
    char line[256];
    float x, y, z;
    void *page;
    if (argc != 4) {
        fprintf(stderr, "usage: %s x y z\n", argv[0]);
        return 2;
    }
    page = mmap((void *)(uintptr_t)PAGE, 4096, PROT_READ | PROT_WRITE,
                MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0);
    if (page != (void *)(uintptr_t)PAGE) {
        perror("mmap");
        return 1;
    }
    memset(page, 0xA5, 4096);
    *(uint32_t *)(uintptr_t)PLAYER_POINTER = PLAYER;
    *(uint32_t *)(uintptr_t)(PLAYER + 0x14) = MATRIX;
    move_to(strtof(argv[1], NULL), strtof(argv[2], NULL), strtof(argv[3], NULL));
    while (fgets(line, sizeof line, stdin))
        if (sscanf(line, "%f %f %f", &x, &y, &z) == 3)
            move_to(x, y, z);
    for (;;)
        pause();
}
