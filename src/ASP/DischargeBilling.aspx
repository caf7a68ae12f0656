    <script src="../Scripts/jquery-1.10.2.min.js"></script>
    <style type="text/css">
