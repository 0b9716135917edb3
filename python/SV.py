"""VRsky's sky photo: python SV.py <photo> <V>

Turns the upper half of an equirectangular 360° photo into a sky photo (the sky seen straight
up, as through a fisheye lens) and separates the sky by brightness V (HSV value, 0-255). Writes
<name>_sky.jpg, _thre.jpg, _high.jpg and _low.jpg into the tmpfiles folder beside the photo."""
import os
import sys

import numpy as np
from PIL import Image


def sky_photo(photo):
    """The sky photo of an equirectangular RGB array, and its circle: a square whose side is the
    photo's height, the zenith (top row) at the centre and the horizon (middle row) on the rim,
    the radius in proportion to the angle from the zenith, the photo's column x at the angle
    x / width * 360° clockwise from the top, and black outside the circle."""
    height, width = photo.shape[:2]
    radius = height / 2
    y, x = np.indices((height, height)) + 0.5
    dx, dy = x - radius, y - radius
    r = np.hypot(dx, dy)
    inside = r < radius
    # The radius runs from the zenith to the horizon as the rows run from 0 to height / 2.
    rows = r.astype(int)
    cols = (np.degrees(np.arctan2(dx, -dy)) % 360 / 360 * width).astype(int) % width
    sky = photo[rows, cols]
    sky[~inside] = 0
    return sky, inside


def extract(sky, inside, v):
    """The extracted image: True where V = max(R, G, B) is at least v, inside the circle."""
    return (sky.max(axis=2) >= v) & inside


def save_mask(mask, path):
    Image.fromarray(mask.astype(np.uint8) * 255).save(path)


def write_sky(path, v):
    """Writes <name>_sky.jpg and <name>_thre.jpg for the photo into tmpfiles beside it, <name>
    being its file name up to the first dot, the name Form1 reads back. Returns the path up to
    the suffixes, the sky photo, its circle and the extracted image."""
    folder, name = os.path.split(path)
    base = os.path.join(folder, "tmpfiles", name.split(".")[0])
    sky, inside = sky_photo(np.asarray(Image.open(path).convert("RGB")))
    Image.fromarray(sky).save(base + "_sky.jpg")
    thre = extract(sky, inside, v)
    save_mask(thre, base + "_thre.jpg")
    return base, sky, inside, thre


if __name__ == "__main__":
    v = int(sys.argv[2])
    base, sky, inside, _ = write_sky(sys.argv[1], v)
    # The reference levels that Form1's two labels show.
    save_mask(extract(sky, inside, int((255 - v) * 0.5 + v)), base + "_high.jpg")
    save_mask(extract(sky, inside, max(v - (255 - v), 0)), base + "_low.jpg")
