"""VRsky's evaluation of a folder: python SVauto.py <folder> <V>

For each .jpg or .jpeg photo directly in the folder, in name order, writes its sky photo and
extracted image into <folder>/tmpfiles as SV.py does, prints its sky ratio (sky pixels over the
pixels inside the circle), and writes them all into <folder>/SVauto.csv."""
import csv
import os
import sys

from SV import write_sky


def main(folder, v):
    rows = []
    for name in sorted(os.listdir(folder)):
        path = os.path.join(folder, name)
        if not (os.path.isfile(path) and name.lower().endswith((".jpg", ".jpeg"))):
            continue
        _, _, inside, thre = write_sky(path, v)
        ratio = "%.4f" % (thre.sum() / inside.sum())
        print(name, "sky ratio", ratio)
        rows.append((name, v, ratio))
    with open(os.path.join(folder, "SVauto.csv"), "w", encoding="utf-8", newline="") as out:
        writer = csv.writer(out)
        writer.writerow(("file", "V", "sky_ratio"))
        writer.writerows(rows)


if __name__ == "__main__":
    main(sys.argv[1], int(sys.argv[2]))
